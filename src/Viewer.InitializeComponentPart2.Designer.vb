Partial Class Viewer
    Inherits System.Windows.Forms.Form

    <DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.Label50.Location = New System.Drawing.Point(500, 500)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(45, 13)
        Me.Label50.TabIndex = 107
        Me.Label50.Text = "Label50"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(500, 500)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(45, 13)
        Me.Label51.TabIndex = 108
        Me.Label51.Text = "Label51"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(500, 500)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(45, 13)
        Me.Label52.TabIndex = 109
        Me.Label52.Text = "Label52"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(500, 500)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(45, 13)
        Me.Label53.TabIndex = 110
        Me.Label53.Text = "Label53"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(500, 500)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(45, 13)
        Me.Label54.TabIndex = 111
        Me.Label54.Text = "Label54"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(500, 500)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(45, 13)
        Me.Label55.TabIndex = 112
        Me.Label55.Text = "Label55"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(500, 500)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(45, 13)
        Me.Label56.TabIndex = 113
        Me.Label56.Text = "Label56"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(500, 500)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(45, 13)
        Me.Label57.TabIndex = 114
        Me.Label57.Text = "Label57"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(500, 500)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(45, 13)
        Me.Label58.TabIndex = 115
        Me.Label58.Text = "Label58"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(500, 500)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(45, 13)
        Me.Label59.TabIndex = 116
        Me.Label59.Text = "Label59"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(500, 500)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(45, 13)
        Me.Label60.TabIndex = 117
        Me.Label60.Text = "Label60"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(500, 500)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(45, 13)
        Me.Label61.TabIndex = 118
        Me.Label61.Text = "Label61"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(500, 500)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(45, 13)
        Me.Label62.TabIndex = 119
        Me.Label62.Text = "Label62"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(500, 500)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(45, 13)
        Me.Label63.TabIndex = 120
        Me.Label63.Text = "Label63"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(500, 500)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(45, 13)
        Me.Label64.TabIndex = 121
        Me.Label64.Text = "Label64"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(500, 500)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(45, 13)
        Me.Label65.TabIndex = 122
        Me.Label65.Text = "Label65"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(500, 500)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(45, 13)
        Me.Label66.TabIndex = 123
        Me.Label66.Text = "Label66"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(500, 500)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(45, 13)
        Me.Label67.TabIndex = 124
        Me.Label67.Text = "Label67"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(500, 500)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(45, 13)
        Me.Label68.TabIndex = 125
        Me.Label68.Text = "Label68"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(500, 500)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(45, 13)
        Me.Label69.TabIndex = 126
        Me.Label69.Text = "Label69"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(500, 500)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(45, 13)
        Me.Label70.TabIndex = 127
        Me.Label70.Text = "Label70"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(500, 500)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(45, 13)
        Me.Label71.TabIndex = 128
        Me.Label71.Text = "Label71"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(500, 500)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(45, 13)
        Me.Label72.TabIndex = 129
        Me.Label72.Text = "Label72"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(500, 500)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(45, 13)
        Me.Label73.TabIndex = 130
        Me.Label73.Text = "Label73"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(500, 500)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(45, 13)
        Me.Label74.TabIndex = 131
        Me.Label74.Text = "Label74"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(500, 500)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(45, 13)
        Me.Label75.TabIndex = 132
        Me.Label75.Text = "Label75"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(500, 500)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(45, 13)
        Me.Label76.TabIndex = 133
        Me.Label76.Text = "Label76"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(500, 500)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(45, 13)
        Me.Label77.TabIndex = 134
        Me.Label77.Text = "Label77"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(500, 500)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(45, 13)
        Me.Label78.TabIndex = 135
        Me.Label78.Text = "Label78"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(500, 500)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(45, 13)
        Me.Label79.TabIndex = 136
        Me.Label79.Text = "Label79"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(500, 500)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(45, 13)
        Me.Label80.TabIndex = 137
        Me.Label80.Text = "Label80"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(500, 500)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(45, 13)
        Me.Label81.TabIndex = 138
        Me.Label81.Text = "Label81"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(500, 500)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(45, 13)
        Me.Label82.TabIndex = 139
        Me.Label82.Text = "Label82"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(500, 500)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(45, 13)
        Me.Label83.TabIndex = 140
        Me.Label83.Text = "Label83"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(500, 500)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(45, 13)
        Me.Label84.TabIndex = 141
        Me.Label84.Text = "Label84"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(500, 500)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(45, 13)
        Me.Label85.TabIndex = 142
        Me.Label85.Text = "Label85"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(500, 500)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(45, 13)
        Me.Label86.TabIndex = 143
        Me.Label86.Text = "Label86"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(500, 500)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(45, 13)
        Me.Label87.TabIndex = 144
        Me.Label87.Text = "Label87"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(500, 500)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(45, 13)
        Me.Label88.TabIndex = 145
        Me.Label88.Text = "Label88"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(500, 500)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(45, 13)
        Me.Label89.TabIndex = 146
        Me.Label89.Text = "Label89"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(500, 500)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(45, 13)
        Me.Label90.TabIndex = 147
        Me.Label90.Text = "Label90"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(500, 500)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(45, 13)
        Me.Label91.TabIndex = 148
        Me.Label91.Text = "Label91"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(500, 500)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(45, 13)
        Me.Label92.TabIndex = 149
        Me.Label92.Text = "Label92"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(500, 500)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(45, 13)
        Me.Label93.TabIndex = 150
        Me.Label93.Text = "Label93"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(500, 500)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(45, 13)
        Me.Label94.TabIndex = 151
        Me.Label94.Text = "Label94"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(500, 500)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(45, 13)
        Me.Label95.TabIndex = 152
        Me.Label95.Text = "Label95"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(500, 500)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(45, 13)
        Me.Label96.TabIndex = 153
        Me.Label96.Text = "Label96"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(500, 500)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(45, 13)
        Me.Label97.TabIndex = 154
        Me.Label97.Text = "Label97"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(500, 500)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(45, 13)
        Me.Label98.TabIndex = 155
        Me.Label98.Text = "Label98"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(500, 500)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(45, 13)
        Me.Label99.TabIndex = 156
        Me.Label99.Text = "Label99"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(500, 500)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(51, 13)
        Me.Label100.TabIndex = 157
        Me.Label100.Text = "Label100"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(500, 500)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(51, 13)
        Me.Label101.TabIndex = 158
        Me.Label101.Text = "Label101"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(500, 500)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(51, 13)
        Me.Label102.TabIndex = 159
        Me.Label102.Text = "Label102"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(500, 500)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(51, 13)
        Me.Label103.TabIndex = 160
        Me.Label103.Text = "Label103"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(500, 500)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(51, 13)
        Me.Label104.TabIndex = 161
        Me.Label104.Text = "Label104"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(500, 500)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(51, 13)
        Me.Label105.TabIndex = 162
        Me.Label105.Text = "Label105"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(500, 500)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(51, 13)
        Me.Label106.TabIndex = 163
        Me.Label106.Text = "Label106"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(500, 500)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(51, 13)
        Me.Label107.TabIndex = 164
        Me.Label107.Text = "Label107"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(500, 500)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(51, 13)
        Me.Label108.TabIndex = 165
        Me.Label108.Text = "Label108"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(500, 500)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(51, 13)
        Me.Label109.TabIndex = 166
        Me.Label109.Text = "Label109"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(500, 500)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(51, 13)
        Me.Label110.TabIndex = 167
        Me.Label110.Text = "Label110"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(500, 500)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(51, 13)
        Me.Label111.TabIndex = 168
        Me.Label111.Text = "Label111"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(500, 500)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(51, 13)
        Me.Label112.TabIndex = 169
        Me.Label112.Text = "Label112"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(500, 500)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(51, 13)
        Me.Label113.TabIndex = 170
        Me.Label113.Text = "Label113"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(500, 500)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(51, 13)
        Me.Label114.TabIndex = 171
        Me.Label114.Text = "Label114"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(500, 500)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(51, 13)
        Me.Label115.TabIndex = 172
        Me.Label115.Text = "Label115"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(500, 500)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(51, 13)
        Me.Label116.TabIndex = 173
        Me.Label116.Text = "Label116"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(500, 500)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(51, 13)
        Me.Label117.TabIndex = 174
        Me.Label117.Text = "Label117"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(500, 500)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(51, 13)
        Me.Label118.TabIndex = 175
        Me.Label118.Text = "Label118"
        '
        'Button35
        '
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.Location = New System.Drawing.Point(149, 598)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(20, 20)
        Me.Button35.TabIndex = 176
        Me.Button35.Text = "+"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button36.Location = New System.Drawing.Point(126, 598)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(20, 20)
        Me.Button36.TabIndex = 177
        Me.Button36.Text = "-"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Location = New System.Drawing.Point(66, 144)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(20, 20)
        Me.Button37.TabIndex = 179
        Me.Button37.Text = "-"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Location = New System.Drawing.Point(118, 144)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(20, 20)
        Me.Button38.TabIndex = 180
        Me.Button38.Text = "+"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Label1000
        '
        Me.Label1000.AutoSize = True
        Me.Label1000.Location = New System.Drawing.Point(11, 148)
        Me.Label1000.Name = "Label1000"
        Me.Label1000.Size = New System.Drawing.Size(55, 13)
        Me.Label1000.TabIndex = 181
        Me.Label1000.Text = "Reactions"
        '
        'Label519
        '
        Me.Label519.AutoSize = True
        Me.Label519.Location = New System.Drawing.Point(443, 500)
        Me.Label519.Name = "Label519"
        Me.Label519.Size = New System.Drawing.Size(51, 13)
        Me.Label519.TabIndex = 183
        Me.Label519.Text = "Label519"
        '
        'Label520
        '
        Me.Label520.AutoSize = True
        Me.Label520.Location = New System.Drawing.Point(443, 500)
        Me.Label520.Name = "Label520"
        Me.Label520.Size = New System.Drawing.Size(51, 13)
        Me.Label520.TabIndex = 184
        Me.Label520.Text = "Label520"
        '
        'Label521
        '
        Me.Label521.AutoSize = True
        Me.Label521.Location = New System.Drawing.Point(443, 500)
        Me.Label521.Name = "Label521"
        Me.Label521.Size = New System.Drawing.Size(51, 13)
        Me.Label521.TabIndex = 185
        Me.Label521.Text = "Label521"
        '
        'Label522
        '
        Me.Label522.AutoSize = True
        Me.Label522.Location = New System.Drawing.Point(443, 500)
        Me.Label522.Name = "Label522"
        Me.Label522.Size = New System.Drawing.Size(51, 13)
        Me.Label522.TabIndex = 186
        Me.Label522.Text = "Label522"
        '
        'Label523
        '
        Me.Label523.AutoSize = True
        Me.Label523.Location = New System.Drawing.Point(443, 500)
        Me.Label523.Name = "Label523"
        Me.Label523.Size = New System.Drawing.Size(51, 13)
        Me.Label523.TabIndex = 187
        Me.Label523.Text = "Label523"
        '
        'Label524
        '
        Me.Label524.AutoSize = True
        Me.Label524.Location = New System.Drawing.Point(443, 500)
        Me.Label524.Name = "Label524"
        Me.Label524.Size = New System.Drawing.Size(51, 13)
        Me.Label524.TabIndex = 188
        Me.Label524.Text = "Label524"
        '
        'Label525
        '
        Me.Label525.AutoSize = True
        Me.Label525.Location = New System.Drawing.Point(443, 500)
        Me.Label525.Name = "Label525"
        Me.Label525.Size = New System.Drawing.Size(51, 13)
        Me.Label525.TabIndex = 189
        Me.Label525.Text = "Label525"
        '
        'Label526
        '
        Me.Label526.AutoSize = True
        Me.Label526.Location = New System.Drawing.Point(443, 500)
        Me.Label526.Name = "Label526"
        Me.Label526.Size = New System.Drawing.Size(51, 13)
        Me.Label526.TabIndex = 190
        Me.Label526.Text = "Label526"
        '
        'Label527
        '
        Me.Label527.AutoSize = True
        Me.Label527.Location = New System.Drawing.Point(443, 500)
        Me.Label527.Name = "Label527"
        Me.Label527.Size = New System.Drawing.Size(51, 13)
        Me.Label527.TabIndex = 191
        Me.Label527.Text = "Label527"
        '
        'Label528
        '
        Me.Label528.AutoSize = True
        Me.Label528.Location = New System.Drawing.Point(443, 500)
        Me.Label528.Name = "Label528"
        Me.Label528.Size = New System.Drawing.Size(51, 13)
        Me.Label528.TabIndex = 192
        Me.Label528.Text = "Label528"
        '
        'Label529
        '
        Me.Label529.AutoSize = True
        Me.Label529.Location = New System.Drawing.Point(443, 500)
        Me.Label529.Name = "Label529"
        Me.Label529.Size = New System.Drawing.Size(51, 13)
        Me.Label529.TabIndex = 193
        Me.Label529.Text = "Label529"
        '
        'Label530
        '
        Me.Label530.AutoSize = True
        Me.Label530.Location = New System.Drawing.Point(443, 500)
        Me.Label530.Name = "Label530"
        Me.Label530.Size = New System.Drawing.Size(51, 13)
        Me.Label530.TabIndex = 194
        Me.Label530.Text = "Label530"
        '
        'Label531
        '
        Me.Label531.AutoSize = True
        Me.Label531.Location = New System.Drawing.Point(443, 500)
        Me.Label531.Name = "Label531"
        Me.Label531.Size = New System.Drawing.Size(51, 13)
        Me.Label531.TabIndex = 195
        Me.Label531.Text = "Label531"
        '
        'Label532
        '
        Me.Label532.AutoSize = True
        Me.Label532.Location = New System.Drawing.Point(443, 500)
        Me.Label532.Name = "Label532"
        Me.Label532.Size = New System.Drawing.Size(51, 13)
        Me.Label532.TabIndex = 196
        Me.Label532.Text = "Label532"
        '
        'Label533
        '
        Me.Label533.AutoSize = True
        Me.Label533.Location = New System.Drawing.Point(443, 500)
        Me.Label533.Name = "Label533"
        Me.Label533.Size = New System.Drawing.Size(51, 13)
        Me.Label533.TabIndex = 197
        Me.Label533.Text = "Label533"
        '
        'Label534
        '
        Me.Label534.AutoSize = True
        Me.Label534.Location = New System.Drawing.Point(443, 500)
        Me.Label534.Name = "Label534"
        Me.Label534.Size = New System.Drawing.Size(51, 13)
        Me.Label534.TabIndex = 198
        Me.Label534.Text = "Label534"
        '
        'Label535
        '
        Me.Label535.AutoSize = True
        Me.Label535.Location = New System.Drawing.Point(443, 500)
        Me.Label535.Name = "Label535"
        Me.Label535.Size = New System.Drawing.Size(51, 13)
        Me.Label535.TabIndex = 199
        Me.Label535.Text = "Label535"
        '
        'Label536
        '
        Me.Label536.AutoSize = True
        Me.Label536.Location = New System.Drawing.Point(443, 500)
        Me.Label536.Name = "Label536"
        Me.Label536.Size = New System.Drawing.Size(51, 13)
        Me.Label536.TabIndex = 200
        Me.Label536.Text = "Label536"
        '
        'Label537
        '
        Me.Label537.AutoSize = True
        Me.Label537.Location = New System.Drawing.Point(443, 500)
        Me.Label537.Name = "Label537"
        Me.Label537.Size = New System.Drawing.Size(51, 13)
        Me.Label537.TabIndex = 201
        Me.Label537.Text = "Label537"
        '
        'Label538
        '
        Me.Label538.AutoSize = True
        Me.Label538.Location = New System.Drawing.Point(443, 500)
        Me.Label538.Name = "Label538"
        Me.Label538.Size = New System.Drawing.Size(51, 13)
        Me.Label538.TabIndex = 202
        Me.Label538.Text = "Label538"
        '
        'Label539
        '
        Me.Label539.AutoSize = True
        Me.Label539.Location = New System.Drawing.Point(443, 500)
        Me.Label539.Name = "Label539"
        Me.Label539.Size = New System.Drawing.Size(51, 13)
        Me.Label539.TabIndex = 203
        Me.Label539.Text = "Label539"
        '
        'Label540
        '
        Me.Label540.AutoSize = True
        Me.Label540.Location = New System.Drawing.Point(443, 500)
        Me.Label540.Name = "Label540"
        Me.Label540.Size = New System.Drawing.Size(51, 13)
        Me.Label540.TabIndex = 204
        Me.Label540.Text = "Label540"
        '
        'Label541
        '
        Me.Label541.AutoSize = True
        Me.Label541.Location = New System.Drawing.Point(443, 500)
        Me.Label541.Name = "Label541"
        Me.Label541.Size = New System.Drawing.Size(51, 13)
        Me.Label541.TabIndex = 205
        Me.Label541.Text = "Label541"
        '
        'Label542
        '
        Me.Label542.AutoSize = True
        Me.Label542.Location = New System.Drawing.Point(443, 500)
        Me.Label542.Name = "Label542"
        Me.Label542.Size = New System.Drawing.Size(51, 13)
        Me.Label542.TabIndex = 206
        Me.Label542.Text = "Label542"
        '
        'Label543
        '
        Me.Label543.AutoSize = True
        Me.Label543.Location = New System.Drawing.Point(443, 500)
        Me.Label543.Name = "Label543"
        Me.Label543.Size = New System.Drawing.Size(51, 13)
        Me.Label543.TabIndex = 207
        Me.Label543.Text = "Label543"
        '
        'Label544
        '
        Me.Label544.AutoSize = True
        Me.Label544.Location = New System.Drawing.Point(443, 500)
        Me.Label544.Name = "Label544"
        Me.Label544.Size = New System.Drawing.Size(51, 13)
        Me.Label544.TabIndex = 208
        Me.Label544.Text = "Label544"
        '
        'Label545
        '
        Me.Label545.AutoSize = True
        Me.Label545.Location = New System.Drawing.Point(443, 500)
        Me.Label545.Name = "Label545"
        Me.Label545.Size = New System.Drawing.Size(51, 13)
        Me.Label545.TabIndex = 209
        Me.Label545.Text = "Label545"
        '
        'Label546
        '
        Me.Label546.AutoSize = True
        Me.Label546.Location = New System.Drawing.Point(443, 500)
        Me.Label546.Name = "Label546"
        Me.Label546.Size = New System.Drawing.Size(51, 13)
        Me.Label546.TabIndex = 210
        Me.Label546.Text = "Label546"
        '
        'Label547
        '
        Me.Label547.AutoSize = True
        Me.Label547.Location = New System.Drawing.Point(443, 500)
        Me.Label547.Name = "Label547"
        Me.Label547.Size = New System.Drawing.Size(51, 13)
        Me.Label547.TabIndex = 211
        Me.Label547.Text = "Label547"
        '
        'Label548
        '
        Me.Label548.AutoSize = True
        Me.Label548.Location = New System.Drawing.Point(443, 500)
        Me.Label548.Name = "Label548"
        Me.Label548.Size = New System.Drawing.Size(51, 13)
        Me.Label548.TabIndex = 212
        Me.Label548.Text = "Label548"
        '
        'Label549
        '
        Me.Label549.AutoSize = True
        Me.Label549.Location = New System.Drawing.Point(443, 500)
        Me.Label549.Name = "Label549"
        Me.Label549.Size = New System.Drawing.Size(51, 13)
        Me.Label549.TabIndex = 213
        Me.Label549.Text = "Label549"
        '
        'Label550
        '
        Me.Label550.AutoSize = True
        Me.Label550.Location = New System.Drawing.Point(443, 500)
        Me.Label550.Name = "Label550"
        Me.Label550.Size = New System.Drawing.Size(51, 13)
        Me.Label550.TabIndex = 214
        Me.Label550.Text = "Label550"
        '
        'Label551
        '
        Me.Label551.AutoSize = True
        Me.Label551.Location = New System.Drawing.Point(443, 500)
        Me.Label551.Name = "Label551"
        Me.Label551.Size = New System.Drawing.Size(51, 13)
        Me.Label551.TabIndex = 215
        Me.Label551.Text = "Label551"
        '
        'Label552
        '
        Me.Label552.AutoSize = True
        Me.Label552.Location = New System.Drawing.Point(443, 500)
        Me.Label552.Name = "Label552"
        Me.Label552.Size = New System.Drawing.Size(51, 13)
        Me.Label552.TabIndex = 216
        Me.Label552.Text = "Label552"
        '
        'Label553
        '
        Me.Label553.AutoSize = True
        Me.Label553.Location = New System.Drawing.Point(443, 500)
        Me.Label553.Name = "Label553"
        Me.Label553.Size = New System.Drawing.Size(51, 13)
        Me.Label553.TabIndex = 217
        Me.Label553.Text = "Label553"
        '
        'Label554
        '
        Me.Label554.AutoSize = True
        Me.Label554.Location = New System.Drawing.Point(443, 500)
        Me.Label554.Name = "Label554"
        Me.Label554.Size = New System.Drawing.Size(51, 13)
        Me.Label554.TabIndex = 218
        Me.Label554.Text = "Label554"
        '
        'Label555
        '
        Me.Label555.AutoSize = True
        Me.Label555.Location = New System.Drawing.Point(443, 500)
        Me.Label555.Name = "Label555"
        Me.Label555.Size = New System.Drawing.Size(51, 13)
        Me.Label555.TabIndex = 219
        Me.Label555.Text = "Label555"
        '
        'Label556
        '
        Me.Label556.AutoSize = True
        Me.Label556.Location = New System.Drawing.Point(443, 500)
        Me.Label556.Name = "Label556"
        Me.Label556.Size = New System.Drawing.Size(51, 13)
        Me.Label556.TabIndex = 220
        Me.Label556.Text = "Label556"
        '
        'Label557
        '
        Me.Label557.AutoSize = True
        Me.Label557.Location = New System.Drawing.Point(443, 500)
        Me.Label557.Name = "Label557"
        Me.Label557.Size = New System.Drawing.Size(51, 13)
        Me.Label557.TabIndex = 221
        Me.Label557.Text = "Label557"
        '
        'Label558
        '
        Me.Label558.AutoSize = True
        Me.Label558.Location = New System.Drawing.Point(443, 500)
        Me.Label558.Name = "Label558"
        Me.Label558.Size = New System.Drawing.Size(51, 13)
        Me.Label558.TabIndex = 222
        Me.Label558.Text = "Label558"
        '
        'Label559
        '
        Me.Label559.AutoSize = True
        Me.Label559.Location = New System.Drawing.Point(443, 500)
        Me.Label559.Name = "Label559"
        Me.Label559.Size = New System.Drawing.Size(51, 13)
        Me.Label559.TabIndex = 223
        Me.Label559.Text = "Label559"
        '
        'Label560
        '
        Me.Label560.AutoSize = True
        Me.Label560.Location = New System.Drawing.Point(443, 500)
        Me.Label560.Name = "Label560"
        Me.Label560.Size = New System.Drawing.Size(51, 13)
        Me.Label560.TabIndex = 224
        Me.Label560.Text = "Label560"
        '
        'Label561
        '
        Me.Label561.AutoSize = True
        Me.Label561.Location = New System.Drawing.Point(443, 500)
        Me.Label561.Name = "Label561"
        Me.Label561.Size = New System.Drawing.Size(51, 13)
        Me.Label561.TabIndex = 225
        Me.Label561.Text = "Label561"
        '
        'Label562
        '
        Me.Label562.AutoSize = True
        Me.Label562.Location = New System.Drawing.Point(443, 500)
        Me.Label562.Name = "Label562"
        Me.Label562.Size = New System.Drawing.Size(51, 13)
        Me.Label562.TabIndex = 226
        Me.Label562.Text = "Label562"
        '
        'Label563
        '
        Me.Label563.AutoSize = True
        Me.Label563.Location = New System.Drawing.Point(443, 500)
        Me.Label563.Name = "Label563"
        Me.Label563.Size = New System.Drawing.Size(51, 13)
        Me.Label563.TabIndex = 227
        Me.Label563.Text = "Label563"
        '
        'Label564
        '
        Me.Label564.AutoSize = True
        Me.Label564.Location = New System.Drawing.Point(443, 500)
        Me.Label564.Name = "Label564"
        Me.Label564.Size = New System.Drawing.Size(51, 13)
        Me.Label564.TabIndex = 228
        Me.Label564.Text = "Label564"
        '
        'Label565
        '
        Me.Label565.AutoSize = True
        Me.Label565.Location = New System.Drawing.Point(443, 500)
        Me.Label565.Name = "Label565"
        Me.Label565.Size = New System.Drawing.Size(51, 13)
        Me.Label565.TabIndex = 229
        Me.Label565.Text = "Label565"
        '
        'Label566
        '
        Me.Label566.AutoSize = True
        Me.Label566.Location = New System.Drawing.Point(443, 500)
        Me.Label566.Name = "Label566"
        Me.Label566.Size = New System.Drawing.Size(51, 13)
        Me.Label566.TabIndex = 230
        Me.Label566.Text = "Label566"
        '
        'Label567
        '
        Me.Label567.AutoSize = True
        Me.Label567.Location = New System.Drawing.Point(443, 500)
        Me.Label567.Name = "Label567"
        Me.Label567.Size = New System.Drawing.Size(51, 13)
        Me.Label567.TabIndex = 231
        Me.Label567.Text = "Label567"
        '
        'Label568
        '
        Me.Label568.AutoSize = True
        Me.Label568.Location = New System.Drawing.Point(443, 500)
        Me.Label568.Name = "Label568"
        Me.Label568.Size = New System.Drawing.Size(51, 13)
        Me.Label568.TabIndex = 232
        Me.Label568.Text = "Label568"
        '
        'Label569
        '
        Me.Label569.AutoSize = True
        Me.Label569.Location = New System.Drawing.Point(443, 500)
        Me.Label569.Name = "Label569"
        Me.Label569.Size = New System.Drawing.Size(51, 13)
        Me.Label569.TabIndex = 233
        Me.Label569.Text = "Label569"
        '
        'Label1001
        '
        Me.Label1001.AutoSize = True
        Me.Label1001.Location = New System.Drawing.Point(9, 630)
        Me.Label1001.Name = "Label1001"
        Me.Label1001.Size = New System.Drawing.Size(37, 13)
        Me.Label1001.TabIndex = 234
        Me.Label1001.Text = "Charts"
        '
        'Button40
        '
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(56, 626)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(20, 20)
        Me.Button40.TabIndex = 235
        Me.Button40.Text = "U"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Location = New System.Drawing.Point(82, 626)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(20, 20)
        Me.Button41.TabIndex = 236
        Me.Button41.Text = "s"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Location = New System.Drawing.Point(108, 626)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(20, 20)
        Me.Button42.TabIndex = 237
        Me.Button42.Text = "M"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Label572
        '
        Me.Label572.AutoSize = True
        Me.Label572.Location = New System.Drawing.Point(443, 500)
        Me.Label572.Name = "Label572"
        Me.Label572.Size = New System.Drawing.Size(51, 13)
        Me.Label572.TabIndex = 238
        Me.Label572.Text = "Label572"
        '
        'Label577
        '
        Me.Label577.AutoSize = True
        Me.Label577.Location = New System.Drawing.Point(443, 500)
        Me.Label577.Name = "Label577"
        Me.Label577.Size = New System.Drawing.Size(51, 13)
        Me.Label577.TabIndex = 239
        Me.Label577.Text = "Label577"
        '
        'Label582
        '
        Me.Label582.AutoSize = True
        Me.Label582.Location = New System.Drawing.Point(443, 500)
        Me.Label582.Name = "Label582"
        Me.Label582.Size = New System.Drawing.Size(51, 13)
        Me.Label582.TabIndex = 240
        Me.Label582.Text = "Label582"
        '
        'Label578
        '
        Me.Label578.AutoSize = True
        Me.Label578.Location = New System.Drawing.Point(443, 500)
        Me.Label578.Name = "Label578"
        Me.Label578.Size = New System.Drawing.Size(51, 13)
        Me.Label578.TabIndex = 241
        Me.Label578.Text = "Label578"
        '
        'Label580
        '
        Me.Label580.AutoSize = True
        Me.Label580.Location = New System.Drawing.Point(443, 500)
        Me.Label580.Name = "Label580"
        Me.Label580.Size = New System.Drawing.Size(51, 13)
        Me.Label580.TabIndex = 242
        Me.Label580.Text = "Label580"
        '
        'Label576
        '
        Me.Label576.AutoSize = True
        Me.Label576.Location = New System.Drawing.Point(443, 500)
        Me.Label576.Name = "Label576"
        Me.Label576.Size = New System.Drawing.Size(51, 13)
        Me.Label576.TabIndex = 243
        Me.Label576.Text = "Label576"
        '
        'Label596
        '
        Me.Label596.AutoSize = True
        Me.Label596.Location = New System.Drawing.Point(443, 500)
        Me.Label596.Name = "Label596"
        Me.Label596.Size = New System.Drawing.Size(51, 13)
        Me.Label596.TabIndex = 244
        Me.Label596.Text = "Label596"
        '
        'Label591
        '
        Me.Label591.AutoSize = True
        Me.Label591.Location = New System.Drawing.Point(443, 500)
        Me.Label591.Name = "Label591"
        Me.Label591.Size = New System.Drawing.Size(51, 13)
        Me.Label591.TabIndex = 245
        Me.Label591.Text = "Label591"
        '
        'Label592
        '
        Me.Label592.AutoSize = True
        Me.Label592.Location = New System.Drawing.Point(443, 500)
        Me.Label592.Name = "Label592"
        Me.Label592.Size = New System.Drawing.Size(51, 13)
        Me.Label592.TabIndex = 246
        Me.Label592.Text = "Label592"
        '
        'Label594
        '
        Me.Label594.AutoSize = True
        Me.Label594.Location = New System.Drawing.Point(443, 500)
        Me.Label594.Name = "Label594"
        Me.Label594.Size = New System.Drawing.Size(51, 13)
        Me.Label594.TabIndex = 247
        Me.Label594.Text = "Label594"
        '
        'Label599
        '
        Me.Label599.AutoSize = True
        Me.Label599.Location = New System.Drawing.Point(443, 500)
        Me.Label599.Name = "Label599"
        Me.Label599.Size = New System.Drawing.Size(51, 13)
        Me.Label599.TabIndex = 248
        Me.Label599.Text = "Label599"
        '
        'Label575
        '
        Me.Label575.AutoSize = True
        Me.Label575.Location = New System.Drawing.Point(443, 500)
        Me.Label575.Name = "Label575"
        Me.Label575.Size = New System.Drawing.Size(51, 13)
        Me.Label575.TabIndex = 249
        Me.Label575.Text = "Label575"
        '
        'Label581
        '
        Me.Label581.AutoSize = True
        Me.Label581.Location = New System.Drawing.Point(443, 500)
        Me.Label581.Name = "Label581"
        Me.Label581.Size = New System.Drawing.Size(51, 13)
        Me.Label581.TabIndex = 250
        Me.Label581.Text = "Label581"
        '
        'Label593
        '
        Me.Label593.AutoSize = True
        Me.Label593.Location = New System.Drawing.Point(443, 500)
        Me.Label593.Name = "Label593"
        Me.Label593.Size = New System.Drawing.Size(51, 13)
        Me.Label593.TabIndex = 251
        Me.Label593.Text = "Label593"
        '
        'Label590
        '
        Me.Label590.AutoSize = True
        Me.Label590.Location = New System.Drawing.Point(443, 500)
        Me.Label590.Name = "Label590"
        Me.Label590.Size = New System.Drawing.Size(51, 13)
        Me.Label590.TabIndex = 252
        Me.Label590.Text = "Label590"
        '
        'Label595
        '
        Me.Label595.AutoSize = True
        Me.Label595.Location = New System.Drawing.Point(443, 500)
        Me.Label595.Name = "Label595"
        Me.Label595.Size = New System.Drawing.Size(51, 13)
        Me.Label595.TabIndex = 253
        Me.Label595.Text = "Label595"
        '
        'Label600
        '
        Me.Label600.AutoSize = True
        Me.Label600.Location = New System.Drawing.Point(443, 500)
        Me.Label600.Name = "Label600"
        Me.Label600.Size = New System.Drawing.Size(51, 13)
        Me.Label600.TabIndex = 254
        Me.Label600.Text = "Label600"
        '
        'Label597
        '
        Me.Label597.AutoSize = True
        Me.Label597.Location = New System.Drawing.Point(443, 500)
        Me.Label597.Name = "Label597"
        Me.Label597.Size = New System.Drawing.Size(51, 13)
        Me.Label597.TabIndex = 255
        Me.Label597.Text = "Label597"
        '
        'Label579
        '
        Me.Label579.AutoSize = True
        Me.Label579.Location = New System.Drawing.Point(443, 500)
        Me.Label579.Name = "Label579"
        Me.Label579.Size = New System.Drawing.Size(51, 13)
        Me.Label579.TabIndex = 256
        Me.Label579.Text = "Label579"
        '
        'Label601
        '
        Me.Label601.AutoSize = True
        Me.Label601.Location = New System.Drawing.Point(443, 500)
        Me.Label601.Name = "Label601"
        Me.Label601.Size = New System.Drawing.Size(51, 13)
        Me.Label601.TabIndex = 257
        Me.Label601.Text = "Label601"
        '
        'Label585
        '
        Me.Label585.AutoSize = True
        Me.Label585.Location = New System.Drawing.Point(443, 500)
        Me.Label585.Name = "Label585"
        Me.Label585.Size = New System.Drawing.Size(51, 13)
        Me.Label585.TabIndex = 258
        Me.Label585.Text = "Label585"
        '
        'Label587
        '
        Me.Label587.AutoSize = True
        Me.Label587.Location = New System.Drawing.Point(443, 500)
        Me.Label587.Name = "Label587"
        Me.Label587.Size = New System.Drawing.Size(51, 13)
        Me.Label587.TabIndex = 259
        Me.Label587.Text = "Label587"
        '
        'Label583
        '
        Me.Label583.AutoSize = True
        Me.Label583.Location = New System.Drawing.Point(443, 500)
        Me.Label583.Name = "Label583"
        Me.Label583.Size = New System.Drawing.Size(51, 13)
        Me.Label583.TabIndex = 260
        Me.Label583.Text = "Label583"
        '
        'Label598
        '
        Me.Label598.AutoSize = True
        Me.Label598.Location = New System.Drawing.Point(443, 500)
        Me.Label598.Name = "Label598"
        Me.Label598.Size = New System.Drawing.Size(51, 13)
        Me.Label598.TabIndex = 261
        Me.Label598.Text = "Label598"
        '
        'Label584
        '
        Me.Label584.AutoSize = True
        Me.Label584.Location = New System.Drawing.Point(443, 500)
        Me.Label584.Name = "Label584"
        Me.Label584.Size = New System.Drawing.Size(51, 13)
        Me.Label584.TabIndex = 262
        Me.Label584.Text = "Label584"
        '
        'Label588
        '
        Me.Label588.AutoSize = True
        Me.Label588.Location = New System.Drawing.Point(443, 500)
        Me.Label588.Name = "Label588"
        Me.Label588.Size = New System.Drawing.Size(51, 13)
        Me.Label588.TabIndex = 263
        Me.Label588.Text = "Label588"
        '
        'Label589
        '
        Me.Label589.AutoSize = True
        Me.Label589.Location = New System.Drawing.Point(443, 500)
        Me.Label589.Name = "Label589"
        Me.Label589.Size = New System.Drawing.Size(51, 13)
        Me.Label589.TabIndex = 264
        Me.Label589.Text = "Label589"
        '
        'Label586
        '
        Me.Label586.AutoSize = True
        Me.Label586.Location = New System.Drawing.Point(443, 500)
        Me.Label586.Name = "Label586"
        Me.Label586.Size = New System.Drawing.Size(51, 13)
        Me.Label586.TabIndex = 265
        Me.Label586.Text = "Label586"
        '
        'Label571
        '
        Me.Label571.AutoSize = True
        Me.Label571.Location = New System.Drawing.Point(443, 500)
        Me.Label571.Name = "Label571"
        Me.Label571.Size = New System.Drawing.Size(51, 13)
        Me.Label571.TabIndex = 266
        Me.Label571.Text = "Label571"
        '
        'Label573
        '
        Me.Label573.AutoSize = True
        Me.Label573.Location = New System.Drawing.Point(443, 500)
        Me.Label573.Name = "Label573"
        Me.Label573.Size = New System.Drawing.Size(51, 13)
        Me.Label573.TabIndex = 267
        Me.Label573.Text = "Label573"
        '
        'Label574
        '
        Me.Label574.AutoSize = True
        Me.Label574.Location = New System.Drawing.Point(443, 500)
        Me.Label574.Name = "Label574"
        Me.Label574.Size = New System.Drawing.Size(51, 13)
        Me.Label574.TabIndex = 268
        Me.Label574.Text = "Label574"
        '
        'Label570
        '
        Me.Label570.AutoSize = True
        Me.Label570.Location = New System.Drawing.Point(443, 500)
        Me.Label570.Name = "Label570"
        Me.Label570.Size = New System.Drawing.Size(51, 13)
        Me.Label570.TabIndex = 269
        Me.Label570.Text = "Label570"
        '
        'Label1002
        '
        Me.Label1002.AutoSize = True
        Me.Label1002.Location = New System.Drawing.Point(13, 573)
        Me.Label1002.Name = "Label1002"
        Me.Label1002.Size = New System.Drawing.Size(136, 13)
        Me.Label1002.TabIndex = 270
        Me.Label1002.Text = "(Maximum displayed value:)"
        Me.Label1002.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(151, 570)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(31, 20)
        Me.TextBox1.TabIndex = 271
        Me.TextBox1.Visible = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(500, 500)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(51, 13)
        Me.Label119.TabIndex = 272
        Me.Label119.Text = "Label119"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(500, 500)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(51, 13)
        Me.Label120.TabIndex = 273
        Me.Label120.Text = "Label120"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(500, 500)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(51, 13)
        Me.Label121.TabIndex = 274
        Me.Label121.Text = "Label121"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(500, 500)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(51, 13)
        Me.Label122.TabIndex = 275
        Me.Label122.Text = "Label122"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(500, 500)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(51, 13)
        Me.Label123.TabIndex = 276
        Me.Label123.Text = "Label123"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(500, 500)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(51, 13)
        Me.Label124.TabIndex = 277
        Me.Label124.Text = "Label124"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(500, 500)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(51, 13)
        Me.Label125.TabIndex = 278
        Me.Label125.Text = "Label125"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(500, 500)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(51, 13)
        Me.Label126.TabIndex = 279
        Me.Label126.Text = "Label126"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(500, 500)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(51, 13)
    End Sub
End Class
