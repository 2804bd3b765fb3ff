Partial Class Viewer
    Inherits System.Windows.Forms.Form

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Viewer))
        '
        'Label127
        '
        Me.Label127.TabIndex = 280
        Me.Label127.Text = "Label127"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(500, 500)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(51, 13)
        Me.Label128.TabIndex = 281
        Me.Label128.Text = "Label128"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(500, 500)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(51, 13)
        Me.Label129.TabIndex = 282
        Me.Label129.Text = "Label129"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(500, 500)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(51, 13)
        Me.Label130.TabIndex = 283
        Me.Label130.Text = "Label130"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(500, 500)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(51, 13)
        Me.Label131.TabIndex = 284
        Me.Label131.Text = "Label131"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(500, 500)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(51, 13)
        Me.Label132.TabIndex = 285
        Me.Label132.Text = "Label132"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(500, 500)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(51, 13)
        Me.Label133.TabIndex = 286
        Me.Label133.Text = "Label133"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(500, 500)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(51, 13)
        Me.Label134.TabIndex = 287
        Me.Label134.Text = "Label134"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(500, 500)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(51, 13)
        Me.Label135.TabIndex = 288
        Me.Label135.Text = "Label135"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(500, 500)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(51, 13)
        Me.Label136.TabIndex = 289
        Me.Label136.Text = "Label136"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(500, 500)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(51, 13)
        Me.Label137.TabIndex = 290
        Me.Label137.Text = "Label137"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(500, 500)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(51, 13)
        Me.Label138.TabIndex = 291
        Me.Label138.Text = "Label138"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(500, 500)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(51, 13)
        Me.Label139.TabIndex = 292
        Me.Label139.Text = "Label139"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(500, 500)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(51, 13)
        Me.Label140.TabIndex = 293
        Me.Label140.Text = "Label140"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(500, 500)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(51, 13)
        Me.Label141.TabIndex = 294
        Me.Label141.Text = "Label141"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(500, 500)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(51, 13)
        Me.Label142.TabIndex = 295
        Me.Label142.Text = "Label142"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(500, 500)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(51, 13)
        Me.Label143.TabIndex = 296
        Me.Label143.Text = "Label143"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(500, 500)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(51, 13)
        Me.Label144.TabIndex = 297
        Me.Label144.Text = "Label144"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(500, 500)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(51, 13)
        Me.Label145.TabIndex = 298
        Me.Label145.Text = "Label145"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(500, 500)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(51, 13)
        Me.Label146.TabIndex = 299
        Me.Label146.Text = "Label146"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(500, 500)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(51, 13)
        Me.Label147.TabIndex = 300
        Me.Label147.Text = "Label147"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(500, 500)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(51, 13)
        Me.Label148.TabIndex = 301
        Me.Label148.Text = "Label148"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(500, 500)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(51, 13)
        Me.Label149.TabIndex = 302
        Me.Label149.Text = "Label149"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(500, 500)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(51, 13)
        Me.Label150.TabIndex = 303
        Me.Label150.Text = "Label150"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(500, 500)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(51, 13)
        Me.Label151.TabIndex = 304
        Me.Label151.Text = "Label151"
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(500, 500)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(51, 13)
        Me.Label152.TabIndex = 305
        Me.Label152.Text = "Label152"
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(500, 500)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(51, 13)
        Me.Label153.TabIndex = 306
        Me.Label153.Text = "Label153"
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(500, 500)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(51, 13)
        Me.Label154.TabIndex = 307
        Me.Label154.Text = "Label154"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(500, 500)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(51, 13)
        Me.Label155.TabIndex = 308
        Me.Label155.Text = "Label155"
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(500, 500)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(51, 13)
        Me.Label156.TabIndex = 309
        Me.Label156.Text = "Label156"
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(500, 500)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(51, 13)
        Me.Label157.TabIndex = 310
        Me.Label157.Text = "Label157"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(500, 500)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(51, 13)
        Me.Label158.TabIndex = 311
        Me.Label158.Text = "Label158"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(500, 500)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(51, 13)
        Me.Label159.TabIndex = 312
        Me.Label159.Text = "Label159"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(500, 500)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(51, 13)
        Me.Label160.TabIndex = 313
        Me.Label160.Text = "Label160"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(500, 500)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(51, 13)
        Me.Label161.TabIndex = 314
        Me.Label161.Text = "Label161"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(500, 500)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(51, 13)
        Me.Label162.TabIndex = 315
        Me.Label162.Text = "Label162"
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(500, 500)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(51, 13)
        Me.Label163.TabIndex = 316
        Me.Label163.Text = "Label163"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(500, 500)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(51, 13)
        Me.Label164.TabIndex = 317
        Me.Label164.Text = "Label164"
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(500, 500)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(51, 13)
        Me.Label165.TabIndex = 318
        Me.Label165.Text = "Label165"
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(500, 500)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(51, 13)
        Me.Label166.TabIndex = 319
        Me.Label166.Text = "Label166"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(500, 500)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(51, 13)
        Me.Label167.TabIndex = 320
        Me.Label167.Text = "Label167"
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(500, 500)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(51, 13)
        Me.Label168.TabIndex = 321
        Me.Label168.Text = "Label168"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(500, 500)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(51, 13)
        Me.Label169.TabIndex = 322
        Me.Label169.Text = "Label169"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(500, 500)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(51, 13)
        Me.Label170.TabIndex = 323
        Me.Label170.Text = "Label170"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(500, 500)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(51, 13)
        Me.Label171.TabIndex = 324
        Me.Label171.Text = "Label171"
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(500, 500)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(51, 13)
        Me.Label172.TabIndex = 325
        Me.Label172.Text = "Label172"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(500, 500)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(51, 13)
        Me.Label173.TabIndex = 326
        Me.Label173.Text = "Label173"
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(500, 500)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(51, 13)
        Me.Label174.TabIndex = 327
        Me.Label174.Text = "Label174"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(500, 500)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(51, 13)
        Me.Label175.TabIndex = 328
        Me.Label175.Text = "Label175"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(500, 500)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(51, 13)
        Me.Label176.TabIndex = 329
        Me.Label176.Text = "Label176"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(500, 500)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(51, 13)
        Me.Label177.TabIndex = 330
        Me.Label177.Text = "Label177"
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(500, 500)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(51, 13)
        Me.Label178.TabIndex = 331
        Me.Label178.Text = "Label178"
        '
        'Button44
        '
        Me.Button44.BackColor = System.Drawing.SystemColors.Control
        Me.Button44.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button44.Image = Global.DORVETO.My.Resources.Resources.ProgressiveZoom
        Me.Button44.Location = New System.Drawing.Point(92, 325)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(20, 20)
        Me.Button44.TabIndex = 333
        Me.Button44.UseVisualStyleBackColor = False
        '
        'Button43
        '
        Me.Button43.Image = Global.DORVETO.My.Resources.Resources.Pan
        Me.Button43.Location = New System.Drawing.Point(92, 274)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(20, 20)
        Me.Button43.TabIndex = 332
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Image = Global.DORVETO.My.Resources.Resources.PointLoads
        Me.Button39.Location = New System.Drawing.Point(92, 144)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(20, 20)
        Me.Button39.TabIndex = 182
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Image = Global.DORVETO.My.Resources.Resources.PointLoads
        Me.Button33.Location = New System.Drawing.Point(92, 118)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(20, 20)
        Me.Button33.TabIndex = 71
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Image = Global.DORVETO.My.Resources.Resources.Export
        Me.Button31.Location = New System.Drawing.Point(165, 374)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(20, 20)
        Me.Button31.TabIndex = 66
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Image = Global.DORVETO.My.Resources.Resources.DisplayRainbow
        Me.Button30.Location = New System.Drawing.Point(144, 12)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(20, 20)
        Me.Button30.TabIndex = 63
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Image = Global.DORVETO.My.Resources.Resources.Labels
        Me.Button29.Location = New System.Drawing.Point(118, 12)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(20, 20)
        Me.Button29.TabIndex = 62
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Image = Global.DORVETO.My.Resources.Resources.Reverse
        Me.Button17.Location = New System.Drawing.Point(92, 351)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(20, 20)
        Me.Button17.TabIndex = 61
        Me.Button17.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = Global.DORVETO.My.Resources.Resources.Z_inverted
        Me.PictureBox7.Location = New System.Drawing.Point(28, 532)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox7.TabIndex = 56
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Global.DORVETO.My.Resources.Resources.Y_inverted
        Me.PictureBox6.Location = New System.Drawing.Point(45, 550)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox6.TabIndex = 55
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = Global.DORVETO.My.Resources.Resources.X_inverted
        Me.PictureBox5.Location = New System.Drawing.Point(28, 550)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox5.TabIndex = 54
        Me.PictureBox5.TabStop = False
        '
        'Button16
        '
        Me.Button16.Image = Global.DORVETO.My.Resources.Resources.Background
        Me.Button16.Location = New System.Drawing.Point(92, 12)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(20, 20)
        Me.Button16.TabIndex = 53
        Me.Button16.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox4.Image = Global.DORVETO.My.Resources.Resources.Z
        Me.PictureBox4.Location = New System.Drawing.Point(28, 600)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox4.TabIndex = 52
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Image = Global.DORVETO.My.Resources.Resources.Y
        Me.PictureBox3.Location = New System.Drawing.Point(48, 617)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox3.TabIndex = 51
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Image = Global.DORVETO.My.Resources.Resources.X
        Me.PictureBox2.Location = New System.Drawing.Point(28, 617)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox2.TabIndex = 50
        Me.PictureBox2.TabStop = False
        '
        'Button24
        '
        Me.Button24.Image = Global.DORVETO.My.Resources.Resources.Supports
        Me.Button24.Location = New System.Drawing.Point(92, 62)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(20, 20)
        Me.Button24.TabIndex = 44
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Image = Global.DORVETO.My.Resources.Resources.Axes
        Me.Button23.Location = New System.Drawing.Point(92, 36)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(20, 20)
        Me.Button23.TabIndex = 42
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Image = Global.DORVETO.My.Resources.Resources.ZoomToBox
        Me.Button22.Location = New System.Drawing.Point(144, 325)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(20, 20)
        Me.Button22.TabIndex = 41
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Image = Global.DORVETO.My.Resources.Resources.Orthotropic
        Me.Button21.Location = New System.Drawing.Point(92, 88)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(20, 20)
        Me.Button21.TabIndex = 40
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = Global.DORVETO.My.Resources.Resources.Perspective
        Me.Button15.Location = New System.Drawing.Point(118, 88)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(20, 20)
        Me.Button15.TabIndex = 39
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = Global.DORVETO.My.Resources.Resources.Isometric2
        Me.Button10.Location = New System.Drawing.Point(118, 170)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(20, 20)
        Me.Button10.TabIndex = 38
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Image = Global.DORVETO.My.Resources.Resources.Isometric
        Me.Button20.Location = New System.Drawing.Point(66, 170)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(20, 20)
        Me.Button20.TabIndex = 35
        Me.Button20.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.DORVETO.My.Resources.Resources.Rainbow
        Me.PictureBox1.Location = New System.Drawing.Point(15, 78)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 149)
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'Button11
        '
        Me.Button11.Image = Global.DORVETO.My.Resources.Resources.DownArrow
        Me.Button11.Location = New System.Drawing.Point(257, 603)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(20, 20)
        Me.Button11.TabIndex = 15
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'Button12
        '
        Me.Button12.Image = Global.DORVETO.My.Resources.Resources.RightArrow
        Me.Button12.Location = New System.Drawing.Point(207, 603)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(20, 20)
        Me.Button12.TabIndex = 14
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'Button13
        '
        Me.Button13.Image = Global.DORVETO.My.Resources.Resources.LeftArrow
        Me.Button13.Location = New System.Drawing.Point(155, 603)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(20, 20)
        Me.Button13.TabIndex = 13
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button13.Visible = False
        '
        'Button14
        '
        Me.Button14.Image = Global.DORVETO.My.Resources.Resources.TopArrow
        Me.Button14.Location = New System.Drawing.Point(233, 603)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(20, 20)
        Me.Button14.TabIndex = 12
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button14.Visible = False
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(92, 300)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(20, 20)
        Me.Button6.TabIndex = 10
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(118, 274)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(20, 20)
        Me.Button7.TabIndex = 9
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(66, 274)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(20, 20)
        Me.Button8.TabIndex = 8
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(92, 248)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(20, 20)
        Me.Button9.TabIndex = 7
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(92, 222)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(20, 20)
        Me.Button5.TabIndex = 5
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(118, 196)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(20, 20)
        Me.Button4.TabIndex = 4
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(66, 196)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 20)
        Me.Button3.TabIndex = 3
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(92, 170)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 2
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = Global.DORVETO.My.Resources.Resources.Front
        Me.Button1.Location = New System.Drawing.Point(92, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(181, 603)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(20, 20)
        Me.Button45.TabIndex = 334
        Me.Button45.UseVisualStyleBackColor = True
        Me.Button45.Visible = False
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(500, 500)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(51, 13)
        Me.Label179.TabIndex = 335
        Me.Label179.Text = "Label179"
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Location = New System.Drawing.Point(500, 500)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(51, 13)
        Me.Label180.TabIndex = 336
        Me.Label180.Text = "Label180"
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Location = New System.Drawing.Point(500, 500)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(51, 13)
        Me.Label181.TabIndex = 337
        Me.Label181.Text = "Label181"
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(500, 500)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(51, 13)
        Me.Label182.TabIndex = 338
        Me.Label182.Text = "Label182"
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(500, 500)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(51, 13)
        Me.Label183.TabIndex = 339
        Me.Label183.Text = "Label183"
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(500, 500)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(51, 13)
        Me.Label184.TabIndex = 340
        Me.Label184.Text = "Label184"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(500, 500)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(51, 13)
        Me.Label185.TabIndex = 341
        Me.Label185.Text = "Label185"
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(500, 500)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(51, 13)
        Me.Label186.TabIndex = 342
        Me.Label186.Text = "Label186"
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(500, 500)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(51, 13)
        Me.Label187.TabIndex = 343
        Me.Label187.Text = "Label187"
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(500, 500)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(51, 13)
        Me.Label188.TabIndex = 344
        Me.Label188.Text = "Label188"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(500, 500)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(51, 13)
        Me.Label189.TabIndex = 345
        Me.Label189.Text = "Label189"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(500, 500)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(51, 13)
        Me.Label190.TabIndex = 346
        Me.Label190.Text = "Label190"
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(500, 500)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(51, 13)
        Me.Label191.TabIndex = 347
        Me.Label191.Text = "Label191"
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(500, 500)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(51, 13)
        Me.Label192.TabIndex = 348
        Me.Label192.Text = "Label192"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(500, 500)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(51, 13)
        Me.Label193.TabIndex = 349
        Me.Label193.Text = "Label193"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(500, 500)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(51, 13)
        Me.Label194.TabIndex = 350
        Me.Label194.Text = "Label194"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(500, 500)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(51, 13)
        Me.Label195.TabIndex = 351
        Me.Label195.Text = "Label195"
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(500, 500)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(51, 13)
        Me.Label196.TabIndex = 352
        Me.Label196.Text = "Label196"
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(500, 500)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(51, 13)
        Me.Label197.TabIndex = 353
        Me.Label197.Text = "Label197"
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(500, 500)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(51, 13)
        Me.Label198.TabIndex = 354
        Me.Label198.Text = "Label198"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(500, 500)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(51, 13)
        Me.Label199.TabIndex = 355
        Me.Label199.Text = "Label199"
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Location = New System.Drawing.Point(500, 500)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(51, 13)
        Me.Label200.TabIndex = 356
        Me.Label200.Text = "Label200"
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Location = New System.Drawing.Point(500, 500)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(51, 13)
        Me.Label201.TabIndex = 357
        Me.Label201.Text = "Label201"
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(500, 500)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(51, 13)
        Me.Label202.TabIndex = 358
        Me.Label202.Text = "Label202"
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(500, 500)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(51, 13)
        Me.Label203.TabIndex = 359
        Me.Label203.Text = "Label203"
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(500, 500)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(51, 13)
        Me.Label204.TabIndex = 360
        Me.Label204.Text = "Label204"
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Location = New System.Drawing.Point(500, 500)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(51, 13)
        Me.Label205.TabIndex = 361
        Me.Label205.Text = "Label205"
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Location = New System.Drawing.Point(500, 500)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(51, 13)
        Me.Label206.TabIndex = 362
        Me.Label206.Text = "Label206"
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(500, 500)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(51, 13)
        Me.Label207.TabIndex = 363
        Me.Label207.Text = "Label207"
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.Location = New System.Drawing.Point(500, 500)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(51, 13)
        Me.Label208.TabIndex = 364
        Me.Label208.Text = "Label208"
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.Location = New System.Drawing.Point(500, 500)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(51, 13)
        Me.Label209.TabIndex = 365
        Me.Label209.Text = "Label209"
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(500, 500)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(51, 13)
        Me.Label210.TabIndex = 366
        Me.Label210.Text = "Label210"
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(500, 500)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(51, 13)
        Me.Label211.TabIndex = 367
        Me.Label211.Text = "Label211"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(500, 500)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(51, 13)
        Me.Label212.TabIndex = 368
        Me.Label212.Text = "Label212"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(500, 500)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(51, 13)
        Me.Label213.TabIndex = 369
        Me.Label213.Text = "Label213"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(500, 500)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(51, 13)
        Me.Label214.TabIndex = 370
        Me.Label214.Text = "Label214"
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(500, 500)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(51, 13)
        Me.Label215.TabIndex = 371
        Me.Label215.Text = "Label215"
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(500, 500)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(51, 13)
        Me.Label216.TabIndex = 372
        Me.Label216.Text = "Label216"
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(500, 500)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(51, 13)
        Me.Label217.TabIndex = 373
        Me.Label217.Text = "Label217"
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(500, 500)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(51, 13)
        Me.Label218.TabIndex = 374
        Me.Label218.Text = "Label218"
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(500, 500)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(51, 13)
        Me.Label219.TabIndex = 375
        Me.Label219.Text = "Label219"
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(500, 500)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(51, 13)
        Me.Label220.TabIndex = 376
        Me.Label220.Text = "Label220"
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(500, 500)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(51, 13)
        Me.Label221.TabIndex = 377
        Me.Label221.Text = "Label221"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(500, 500)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(51, 13)
        Me.Label222.TabIndex = 378
        Me.Label222.Text = "Label222"
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(500, 500)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(51, 13)
        Me.Label223.TabIndex = 379
        Me.Label223.Text = "Label223"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.NumericUpDown6)
        Me.GroupBox1.Controls.Add(Me.RadioButton10)
        Me.GroupBox1.Controls.Add(Me.RadioButton9)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.Button46)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Button18)
        Me.GroupBox1.Controls.Add(Me.Button19)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button20)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Button22)
        Me.GroupBox1.Controls.Add(Me.Button23)
        Me.GroupBox1.Controls.Add(Me.Button24)
        Me.GroupBox1.Controls.Add(Me.Button25)
        Me.GroupBox1.Controls.Add(Me.Button26)
        Me.GroupBox1.Controls.Add(Me.Button27)
        Me.GroupBox1.Controls.Add(Me.Button28)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.Button29)
        Me.GroupBox1.Controls.Add(Me.Button30)
        Me.GroupBox1.Controls.Add(Me.Button31)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Button44)
        Me.GroupBox1.Controls.Add(Me.Button32)
        Me.GroupBox1.Controls.Add(Me.Button43)
        Me.GroupBox1.Controls.Add(Me.Button33)
        Me.GroupBox1.Controls.Add(Me.Button34)
        Me.GroupBox1.Controls.Add(Me.Button37)
        Me.GroupBox1.Controls.Add(Me.Button38)
        Me.GroupBox1.Controls.Add(Me.Label1000)
        Me.GroupBox1.Controls.Add(Me.Button39)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.Button35)
        Me.GroupBox1.Controls.Add(Me.Button36)
        Me.GroupBox1.Controls.Add(Me.Label1001)
        Me.GroupBox1.Controls.Add(Me.Button40)
        Me.GroupBox1.Controls.Add(Me.Button41)
        Me.GroupBox1.Controls.Add(Me.Button42)
        Me.GroupBox1.Controls.Add(Me.Label1002)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(870, -1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 652)
        Me.GroupBox1.TabIndex = 380
        Me.GroupBox1.TabStop = False
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(145, 494)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(31, 20)
        Me.NumericUpDown6.TabIndex = 389
        Me.NumericUpDown6.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(8, 494)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(127, 17)
        Me.RadioButton10.TabIndex = 388
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "Dynamic mode shape"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(136, 542)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton9.TabIndex = 387
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "Sigma,yz"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(72, 542)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton8.TabIndex = 386
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Sigma,xy"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(8, 542)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton7.TabIndex = 385
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "Sigma,yy"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Image = Global.DORVETO.My.Resources.Resources.TrackDOF
        Me.Button46.Location = New System.Drawing.Point(134, 626)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(20, 20)
        Me.Button46.TabIndex = 384
        Me.Button46.UseVisualStyleBackColor = True
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(136, 448)
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown5.TabIndex = 383
        Me.NumericUpDown5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(8, 448)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton6.TabIndex = 382
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Large displacement"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Label1224
        '
        Me.Label1224.AutoSize = True
        Me.Label1224.BackColor = System.Drawing.Color.Black
        Me.Label1224.ForeColor = System.Drawing.Color.White
        Me.Label1224.Location = New System.Drawing.Point(736, 24)
        Me.Label1224.Name = "Label1224"
        Me.Label1224.Size = New System.Drawing.Size(83, 13)
        Me.Label1224.TabIndex = 384
        Me.Label1224.Text = "Load increment:"
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(500, 500)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(51, 13)
        Me.Label224.TabIndex = 385
        Me.Label224.Text = "Label224"
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(500, 500)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(51, 13)
        Me.Label225.TabIndex = 386
        Me.Label225.Text = "Label225"
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(500, 500)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(51, 13)
        Me.Label226.TabIndex = 387
        Me.Label226.Text = "Label226"
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(500, 500)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(51, 13)
        Me.Label227.TabIndex = 388
        Me.Label227.Text = "Label227"
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(500, 500)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(51, 13)
        Me.Label228.TabIndex = 389
        Me.Label228.Text = "Label228"
        '
        'Label229
        '
        Me.Label229.AutoSize = True
    End Sub

End Class
