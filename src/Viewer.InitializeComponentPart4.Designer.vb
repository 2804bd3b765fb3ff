Partial Class Viewer
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'Label229
        '
        Me.Label229.Location = New System.Drawing.Point(500, 500)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(51, 13)
        Me.Label229.TabIndex = 390
        Me.Label229.Text = "Label229"
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(500, 500)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(51, 13)
        Me.Label230.TabIndex = 391
        Me.Label230.Text = "Label230"
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(500, 500)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(51, 13)
        Me.Label231.TabIndex = 392
        Me.Label231.Text = "Label231"
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(500, 500)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(51, 13)
        Me.Label232.TabIndex = 393
        Me.Label232.Text = "Label232"
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(500, 500)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(51, 13)
        Me.Label233.TabIndex = 394
        Me.Label233.Text = "Label233"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(500, 500)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(51, 13)
        Me.Label234.TabIndex = 395
        Me.Label234.Text = "Label234"
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(500, 500)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(51, 13)
        Me.Label235.TabIndex = 396
        Me.Label235.Text = "Label235"
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(500, 500)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(51, 13)
        Me.Label236.TabIndex = 397
        Me.Label236.Text = "Label236"
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(500, 500)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(51, 13)
        Me.Label237.TabIndex = 398
        Me.Label237.Text = "Label237"
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(500, 500)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(51, 13)
        Me.Label238.TabIndex = 399
        Me.Label238.Text = "Label238"
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(500, 500)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(51, 13)
        Me.Label239.TabIndex = 400
        Me.Label239.Text = "Label239"
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(500, 500)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(51, 13)
        Me.Label240.TabIndex = 401
        Me.Label240.Text = "Label240"
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(500, 500)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(51, 13)
        Me.Label241.TabIndex = 402
        Me.Label241.Text = "Label241"
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(500, 500)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(51, 13)
        Me.Label242.TabIndex = 403
        Me.Label242.Text = "Label242"
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(500, 500)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(51, 13)
        Me.Label243.TabIndex = 404
        Me.Label243.Text = "Label243"
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(500, 500)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(51, 13)
        Me.Label244.TabIndex = 405
        Me.Label244.Text = "Label244"
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(500, 500)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(51, 13)
        Me.Label245.TabIndex = 406
        Me.Label245.Text = "Label245"
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(500, 500)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(51, 13)
        Me.Label246.TabIndex = 407
        Me.Label246.Text = "Label246"
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(500, 500)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(51, 13)
        Me.Label247.TabIndex = 408
        Me.Label247.Text = "Label247"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(500, 500)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(51, 13)
        Me.Label248.TabIndex = 409
        Me.Label248.Text = "Label248"
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(500, 500)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(51, 13)
        Me.Label249.TabIndex = 410
        Me.Label249.Text = "Label249"
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(500, 500)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(51, 13)
        Me.Label250.TabIndex = 411
        Me.Label250.Text = "Label250"
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(500, 500)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(51, 13)
        Me.Label251.TabIndex = 412
        Me.Label251.Text = "Label251"
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.Location = New System.Drawing.Point(500, 500)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(51, 13)
        Me.Label252.TabIndex = 413
        Me.Label252.Text = "Label252"
        '
        'Label253
        '
        Me.Label253.AutoSize = True
        Me.Label253.Location = New System.Drawing.Point(500, 500)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(51, 13)
        Me.Label253.TabIndex = 414
        Me.Label253.Text = "Label253"
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(500, 500)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(51, 13)
        Me.Label254.TabIndex = 415
        Me.Label254.Text = "Label254"
        '
        'Label255
        '
        Me.Label255.AutoSize = True
        Me.Label255.Location = New System.Drawing.Point(500, 500)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(51, 13)
        Me.Label255.TabIndex = 416
        Me.Label255.Text = "Label255"
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(500, 500)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(51, 13)
        Me.Label256.TabIndex = 417
        Me.Label256.Text = "Label256"
        '
        'Label257
        '
        Me.Label257.AutoSize = True
        Me.Label257.Location = New System.Drawing.Point(500, 500)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(51, 13)
        Me.Label257.TabIndex = 418
        Me.Label257.Text = "Label257"
        '
        'Label258
        '
        Me.Label258.AutoSize = True
        Me.Label258.Location = New System.Drawing.Point(500, 500)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(51, 13)
        Me.Label258.TabIndex = 419
        Me.Label258.Text = "Label258"
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(500, 500)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(51, 13)
        Me.Label259.TabIndex = 420
        Me.Label259.Text = "Label259"
        '
        'Label260
        '
        Me.Label260.AutoSize = True
        Me.Label260.Location = New System.Drawing.Point(500, 500)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(51, 13)
        Me.Label260.TabIndex = 421
        Me.Label260.Text = "Label260"
        '
        'Label261
        '
        Me.Label261.AutoSize = True
        Me.Label261.Location = New System.Drawing.Point(500, 500)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(51, 13)
        Me.Label261.TabIndex = 422
        Me.Label261.Text = "Label261"
        '
        'Label262
        '
        Me.Label262.AutoSize = True
        Me.Label262.Location = New System.Drawing.Point(500, 500)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(51, 13)
        Me.Label262.TabIndex = 423
        Me.Label262.Text = "Label262"
        '
        'Label263
        '
        Me.Label263.AutoSize = True
        Me.Label263.Location = New System.Drawing.Point(500, 500)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(51, 13)
        Me.Label263.TabIndex = 424
        Me.Label263.Text = "Label263"
        '
        'Label264
        '
        Me.Label264.AutoSize = True
        Me.Label264.Location = New System.Drawing.Point(500, 500)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(51, 13)
        Me.Label264.TabIndex = 425
        Me.Label264.Text = "Label264"
        '
        'Label265
        '
        Me.Label265.AutoSize = True
        Me.Label265.Location = New System.Drawing.Point(500, 500)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(51, 13)
        Me.Label265.TabIndex = 426
        Me.Label265.Text = "Label265"
        '
        'Label266
        '
        Me.Label266.AutoSize = True
        Me.Label266.Location = New System.Drawing.Point(500, 500)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(51, 13)
        Me.Label266.TabIndex = 427
        Me.Label266.Text = "Label266"
        '
        'Label267
        '
        Me.Label267.AutoSize = True
        Me.Label267.Location = New System.Drawing.Point(500, 500)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(51, 13)
        Me.Label267.TabIndex = 428
        Me.Label267.Text = "Label267"
        '
        'Label268
        '
        Me.Label268.AutoSize = True
        Me.Label268.Location = New System.Drawing.Point(500, 500)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(51, 13)
        Me.Label268.TabIndex = 429
        Me.Label268.Text = "Label268"
        '
        'Label269
        '
        Me.Label269.AutoSize = True
        Me.Label269.Location = New System.Drawing.Point(500, 500)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(51, 13)
        Me.Label269.TabIndex = 430
        Me.Label269.Text = "Label269"
        '
        'Label270
        '
        Me.Label270.AutoSize = True
        Me.Label270.Location = New System.Drawing.Point(500, 500)
        Me.Label270.Name = "Label270"
        Me.Label270.Size = New System.Drawing.Size(51, 13)
        Me.Label270.TabIndex = 431
        Me.Label270.Text = "Label270"
        '
        'Label271
        '
        Me.Label271.AutoSize = True
        Me.Label271.Location = New System.Drawing.Point(500, 500)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(51, 13)
        Me.Label271.TabIndex = 432
        Me.Label271.Text = "Label271"
        '
        'Label272
        '
        Me.Label272.AutoSize = True
        Me.Label272.Location = New System.Drawing.Point(500, 500)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(51, 13)
        Me.Label272.TabIndex = 433
        Me.Label272.Text = "Label272"
        '
        'Label273
        '
        Me.Label273.AutoSize = True
        Me.Label273.Location = New System.Drawing.Point(500, 500)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(51, 13)
        Me.Label273.TabIndex = 434
        Me.Label273.Text = "Label273"
        '
        'Label274
        '
        Me.Label274.AutoSize = True
        Me.Label274.Location = New System.Drawing.Point(500, 500)
        Me.Label274.Name = "Label274"
        Me.Label274.Size = New System.Drawing.Size(51, 13)
        Me.Label274.TabIndex = 435
        Me.Label274.Text = "Label274"
        '
        'Label275
        '
        Me.Label275.AutoSize = True
        Me.Label275.Location = New System.Drawing.Point(500, 500)
        Me.Label275.Name = "Label275"
        Me.Label275.Size = New System.Drawing.Size(51, 13)
        Me.Label275.TabIndex = 436
        Me.Label275.Text = "Label275"
        '
        'Label276
        '
        Me.Label276.AutoSize = True
        Me.Label276.Location = New System.Drawing.Point(500, 500)
        Me.Label276.Name = "Label276"
        Me.Label276.Size = New System.Drawing.Size(51, 13)
        Me.Label276.TabIndex = 437
        Me.Label276.Text = "Label276"
        '
        'Label277
        '
        Me.Label277.AutoSize = True
        Me.Label277.Location = New System.Drawing.Point(500, 500)
        Me.Label277.Name = "Label277"
        Me.Label277.Size = New System.Drawing.Size(51, 13)
        Me.Label277.TabIndex = 438
        Me.Label277.Text = "Label277"
        '
        'Label278
        '
        Me.Label278.AutoSize = True
        Me.Label278.Location = New System.Drawing.Point(500, 500)
        Me.Label278.Name = "Label278"
        Me.Label278.Size = New System.Drawing.Size(51, 13)
        Me.Label278.TabIndex = 439
        Me.Label278.Text = "Label278"
        '
        'Label279
        '
        Me.Label279.AutoSize = True
        Me.Label279.Location = New System.Drawing.Point(500, 500)
        Me.Label279.Name = "Label279"
        Me.Label279.Size = New System.Drawing.Size(51, 13)
        Me.Label279.TabIndex = 440
        Me.Label279.Text = "Label279"
        '
        'Label280
        '
        Me.Label280.AutoSize = True
        Me.Label280.Location = New System.Drawing.Point(500, 500)
        Me.Label280.Name = "Label280"
        Me.Label280.Size = New System.Drawing.Size(51, 13)
        Me.Label280.TabIndex = 441
        Me.Label280.Text = "Label280"
        '
        'Label281
        '
        Me.Label281.AutoSize = True
        Me.Label281.Location = New System.Drawing.Point(500, 500)
        Me.Label281.Name = "Label281"
        Me.Label281.Size = New System.Drawing.Size(51, 13)
        Me.Label281.TabIndex = 442
        Me.Label281.Text = "Label281"
        '
        'Label282
        '
        Me.Label282.AutoSize = True
        Me.Label282.Location = New System.Drawing.Point(500, 500)
        Me.Label282.Name = "Label282"
        Me.Label282.Size = New System.Drawing.Size(51, 13)
        Me.Label282.TabIndex = 443
        Me.Label282.Text = "Label282"
        '
        'Label283
        '
        Me.Label283.AutoSize = True
        Me.Label283.Location = New System.Drawing.Point(500, 500)
        Me.Label283.Name = "Label283"
        Me.Label283.Size = New System.Drawing.Size(51, 13)
        Me.Label283.TabIndex = 444
        Me.Label283.Text = "Label283"
        '
        'Label284
        '
        Me.Label284.AutoSize = True
        Me.Label284.Location = New System.Drawing.Point(500, 500)
        Me.Label284.Name = "Label284"
        Me.Label284.Size = New System.Drawing.Size(51, 13)
        Me.Label284.TabIndex = 445
        Me.Label284.Text = "Label284"
        '
        'Label285
        '
        Me.Label285.AutoSize = True
        Me.Label285.Location = New System.Drawing.Point(500, 500)
        Me.Label285.Name = "Label285"
        Me.Label285.Size = New System.Drawing.Size(51, 13)
        Me.Label285.TabIndex = 446
        Me.Label285.Text = "Label285"
        '
        'Label286
        '
        Me.Label286.AutoSize = True
        Me.Label286.Location = New System.Drawing.Point(500, 500)
        Me.Label286.Name = "Label286"
        Me.Label286.Size = New System.Drawing.Size(51, 13)
        Me.Label286.TabIndex = 447
        Me.Label286.Text = "Label286"
        '
        'Label287
        '
        Me.Label287.AutoSize = True
        Me.Label287.Location = New System.Drawing.Point(500, 500)
        Me.Label287.Name = "Label287"
        Me.Label287.Size = New System.Drawing.Size(51, 13)
        Me.Label287.TabIndex = 448
        Me.Label287.Text = "Label287"
        '
        'Label288
        '
        Me.Label288.AutoSize = True
        Me.Label288.Location = New System.Drawing.Point(500, 500)
        Me.Label288.Name = "Label288"
        Me.Label288.Size = New System.Drawing.Size(51, 13)
        Me.Label288.TabIndex = 449
        Me.Label288.Text = "Label288"
        '
        'Label289
        '
        Me.Label289.AutoSize = True
        Me.Label289.Location = New System.Drawing.Point(500, 500)
        Me.Label289.Name = "Label289"
        Me.Label289.Size = New System.Drawing.Size(51, 13)
        Me.Label289.TabIndex = 450
        Me.Label289.Text = "Label289"
        '
        'Label290
        '
        Me.Label290.AutoSize = True
        Me.Label290.Location = New System.Drawing.Point(500, 500)
        Me.Label290.Name = "Label290"
        Me.Label290.Size = New System.Drawing.Size(51, 13)
        Me.Label290.TabIndex = 451
        Me.Label290.Text = "Label290"
        '
        'Label291
        '
        Me.Label291.AutoSize = True
        Me.Label291.Location = New System.Drawing.Point(500, 500)
        Me.Label291.Name = "Label291"
        Me.Label291.Size = New System.Drawing.Size(51, 13)
        Me.Label291.TabIndex = 452
        Me.Label291.Text = "Label291"
        '
        'Label292
        '
        Me.Label292.AutoSize = True
        Me.Label292.Location = New System.Drawing.Point(500, 500)
        Me.Label292.Name = "Label292"
        Me.Label292.Size = New System.Drawing.Size(51, 13)
        Me.Label292.TabIndex = 453
        Me.Label292.Text = "Label292"
        '
        'Label293
        '
        Me.Label293.AutoSize = True
        Me.Label293.Location = New System.Drawing.Point(500, 500)
        Me.Label293.Name = "Label293"
        Me.Label293.Size = New System.Drawing.Size(51, 13)
        Me.Label293.TabIndex = 454
        Me.Label293.Text = "Label293"
        '
        'Label294
        '
        Me.Label294.AutoSize = True
        Me.Label294.Location = New System.Drawing.Point(500, 500)
        Me.Label294.Name = "Label294"
        Me.Label294.Size = New System.Drawing.Size(51, 13)
        Me.Label294.TabIndex = 455
        Me.Label294.Text = "Label294"
        '
        'Label295
        '
        Me.Label295.AutoSize = True
        Me.Label295.Location = New System.Drawing.Point(500, 500)
        Me.Label295.Name = "Label295"
        Me.Label295.Size = New System.Drawing.Size(51, 13)
        Me.Label295.TabIndex = 456
        Me.Label295.Text = "Label295"
        '
        'Label296
        '
        Me.Label296.AutoSize = True
        Me.Label296.Location = New System.Drawing.Point(500, 500)
        Me.Label296.Name = "Label296"
        Me.Label296.Size = New System.Drawing.Size(51, 13)
        Me.Label296.TabIndex = 457
        Me.Label296.Text = "Label296"
        '
        'Label297
        '
        Me.Label297.AutoSize = True
        Me.Label297.Location = New System.Drawing.Point(500, 500)
        Me.Label297.Name = "Label297"
        Me.Label297.Size = New System.Drawing.Size(51, 13)
        Me.Label297.TabIndex = 458
        Me.Label297.Text = "Label297"
        '
        'Label298
        '
        Me.Label298.AutoSize = True
        Me.Label298.Location = New System.Drawing.Point(500, 500)
        Me.Label298.Name = "Label298"
        Me.Label298.Size = New System.Drawing.Size(51, 13)
        Me.Label298.TabIndex = 459
        Me.Label298.Text = "Label298"
        '
        'Label299
        '
        Me.Label299.AutoSize = True
        Me.Label299.Location = New System.Drawing.Point(500, 500)
        Me.Label299.Name = "Label299"
        Me.Label299.Size = New System.Drawing.Size(51, 13)
        Me.Label299.TabIndex = 460
        Me.Label299.Text = "Label299"
        '
        'Label300
        '
        Me.Label300.AutoSize = True
        Me.Label300.Location = New System.Drawing.Point(500, 500)
        Me.Label300.Name = "Label300"
        Me.Label300.Size = New System.Drawing.Size(51, 13)
        Me.Label300.TabIndex = 461
        Me.Label300.Text = "Label300"
        '
        'Label301
        '
        Me.Label301.AutoSize = True
        Me.Label301.Location = New System.Drawing.Point(500, 500)
        Me.Label301.Name = "Label301"
        Me.Label301.Size = New System.Drawing.Size(51, 13)
        Me.Label301.TabIndex = 462
        Me.Label301.Text = "Label301"
        '
        'Label302
        '
        Me.Label302.AutoSize = True
        Me.Label302.Location = New System.Drawing.Point(500, 500)
        Me.Label302.Name = "Label302"
        Me.Label302.Size = New System.Drawing.Size(51, 13)
        Me.Label302.TabIndex = 463
        Me.Label302.Text = "Label302"
        '
        'Label303
        '
        Me.Label303.AutoSize = True
        Me.Label303.Location = New System.Drawing.Point(500, 500)
        Me.Label303.Name = "Label303"
        Me.Label303.Size = New System.Drawing.Size(51, 13)
        Me.Label303.TabIndex = 464
        Me.Label303.Text = "Label303"
        '
        'Label304
        '
        Me.Label304.AutoSize = True
        Me.Label304.Location = New System.Drawing.Point(500, 500)
        Me.Label304.Name = "Label304"
        Me.Label304.Size = New System.Drawing.Size(51, 13)
        Me.Label304.TabIndex = 465
        Me.Label304.Text = "Label304"
        '
        'Label305
        '
        Me.Label305.AutoSize = True
        Me.Label305.Location = New System.Drawing.Point(500, 500)
        Me.Label305.Name = "Label305"
        Me.Label305.Size = New System.Drawing.Size(51, 13)
        Me.Label305.TabIndex = 466
        Me.Label305.Text = "Label305"
        '
        'Label306
        '
        Me.Label306.AutoSize = True
        Me.Label306.Location = New System.Drawing.Point(500, 500)
        Me.Label306.Name = "Label306"
        Me.Label306.Size = New System.Drawing.Size(51, 13)
        Me.Label306.TabIndex = 467
        Me.Label306.Text = "Label306"
        '
        'Label307
        '
        Me.Label307.AutoSize = True
        Me.Label307.Location = New System.Drawing.Point(500, 500)
        Me.Label307.Name = "Label307"
        Me.Label307.Size = New System.Drawing.Size(51, 13)
        Me.Label307.TabIndex = 468
        Me.Label307.Text = "Label307"
        '
        'Label308
        '
        Me.Label308.AutoSize = True
        Me.Label308.Location = New System.Drawing.Point(500, 500)
        Me.Label308.Name = "Label308"
        Me.Label308.Size = New System.Drawing.Size(51, 13)
        Me.Label308.TabIndex = 469
        Me.Label308.Text = "Label308"
        '
        'Label309
        '
        Me.Label309.AutoSize = True
        Me.Label309.Location = New System.Drawing.Point(500, 500)
        Me.Label309.Name = "Label309"
        Me.Label309.Size = New System.Drawing.Size(51, 13)
        Me.Label309.TabIndex = 470
        Me.Label309.Text = "Label309"
        '
        'Label310
        '
        Me.Label310.AutoSize = True
        Me.Label310.Location = New System.Drawing.Point(500, 500)
        Me.Label310.Name = "Label310"
        Me.Label310.Size = New System.Drawing.Size(51, 13)
        Me.Label310.TabIndex = 471
        Me.Label310.Text = "Label310"
        '
        'Label311
        '
        Me.Label311.AutoSize = True
        Me.Label311.Location = New System.Drawing.Point(500, 500)
        Me.Label311.Name = "Label311"
        Me.Label311.Size = New System.Drawing.Size(51, 13)
        Me.Label311.TabIndex = 472
        Me.Label311.Text = "Label311"
        '
        'Label312
        '
        Me.Label312.AutoSize = True
        Me.Label312.Location = New System.Drawing.Point(500, 500)
        Me.Label312.Name = "Label312"
        Me.Label312.Size = New System.Drawing.Size(51, 13)
        Me.Label312.TabIndex = 473
        Me.Label312.Text = "Label312"
        '
        'Label313
        '
        Me.Label313.AutoSize = True
        Me.Label313.Location = New System.Drawing.Point(500, 500)
        Me.Label313.Name = "Label313"
        Me.Label313.Size = New System.Drawing.Size(51, 13)
        Me.Label313.TabIndex = 474
        Me.Label313.Text = "Label313"
        '
        'Label314
        '
        Me.Label314.AutoSize = True
        Me.Label314.Location = New System.Drawing.Point(500, 500)
        Me.Label314.Name = "Label314"
        Me.Label314.Size = New System.Drawing.Size(51, 13)
        Me.Label314.TabIndex = 475
        Me.Label314.Text = "Label314"
        '
        'Label315
        '
        Me.Label315.AutoSize = True
        Me.Label315.Location = New System.Drawing.Point(500, 500)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(51, 13)
        Me.Label315.TabIndex = 476
        Me.Label315.Text = "Label315"
        '
        'Label316
        '
        Me.Label316.AutoSize = True
        Me.Label316.Location = New System.Drawing.Point(500, 500)
        Me.Label316.Name = "Label316"
        Me.Label316.Size = New System.Drawing.Size(51, 13)
        Me.Label316.TabIndex = 477
        Me.Label316.Text = "Label316"
        '
        'Label317
        '
        Me.Label317.AutoSize = True
        Me.Label317.Location = New System.Drawing.Point(500, 500)
        Me.Label317.Name = "Label317"
        Me.Label317.Size = New System.Drawing.Size(51, 13)
        Me.Label317.TabIndex = 478
        Me.Label317.Text = "Label317"
        '
        'Label318
        '
        Me.Label318.AutoSize = True
        Me.Label318.Location = New System.Drawing.Point(500, 500)
        Me.Label318.Name = "Label318"
        Me.Label318.Size = New System.Drawing.Size(51, 13)
        Me.Label318.TabIndex = 479
        Me.Label318.Text = "Label318"
        '
        'Label319
        '
        Me.Label319.AutoSize = True
        Me.Label319.Location = New System.Drawing.Point(500, 500)
        Me.Label319.Name = "Label319"
        Me.Label319.Size = New System.Drawing.Size(51, 13)
        Me.Label319.TabIndex = 480
        Me.Label319.Text = "Label319"
        '
        'Label320
        '
        Me.Label320.AutoSize = True
        Me.Label320.Location = New System.Drawing.Point(500, 500)
        Me.Label320.Name = "Label320"
        Me.Label320.Size = New System.Drawing.Size(51, 13)
        Me.Label320.TabIndex = 481
        Me.Label320.Text = "Label320"
        '
        'Label321
        '
        Me.Label321.AutoSize = True
        Me.Label321.Location = New System.Drawing.Point(500, 500)
        Me.Label321.Name = "Label321"
        Me.Label321.Size = New System.Drawing.Size(51, 13)
        Me.Label321.TabIndex = 482
        Me.Label321.Text = "Label321"
        '
        'Label322
        '
        Me.Label322.AutoSize = True
        Me.Label322.Location = New System.Drawing.Point(500, 500)
        Me.Label322.Name = "Label322"
        Me.Label322.Size = New System.Drawing.Size(51, 13)
        Me.Label322.TabIndex = 483
        Me.Label322.Text = "Label322"
        '
        'Label323
        '
        Me.Label323.AutoSize = True
        Me.Label323.Location = New System.Drawing.Point(500, 500)
        Me.Label323.Name = "Label323"
        Me.Label323.Size = New System.Drawing.Size(51, 13)
        Me.Label323.TabIndex = 484
        Me.Label323.Text = "Label323"
        '
        'Label324
        '
        Me.Label324.AutoSize = True
        Me.Label324.Location = New System.Drawing.Point(500, 500)
        Me.Label324.Name = "Label324"
        Me.Label324.Size = New System.Drawing.Size(51, 13)
        Me.Label324.TabIndex = 485
        Me.Label324.Text = "Label324"
        '
        'Label325
        '
        Me.Label325.AutoSize = True
        Me.Label325.Location = New System.Drawing.Point(500, 500)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(51, 13)
        Me.Label325.TabIndex = 486
        Me.Label325.Text = "Label325"
        '
        'Label326
        '
        Me.Label326.AutoSize = True
        Me.Label326.Location = New System.Drawing.Point(500, 500)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(51, 13)
        Me.Label326.TabIndex = 487
        Me.Label326.Text = "Label326"
        '
        'Label327
        '
        Me.Label327.AutoSize = True
        Me.Label327.Location = New System.Drawing.Point(500, 500)
        Me.Label327.Name = "Label327"
        Me.Label327.Size = New System.Drawing.Size(51, 13)
        Me.Label327.TabIndex = 488
        Me.Label327.Text = "Label327"
        '
        'Label328
        '
        Me.Label328.AutoSize = True
        Me.Label328.Location = New System.Drawing.Point(500, 500)
        Me.Label328.Name = "Label328"
        Me.Label328.Size = New System.Drawing.Size(51, 13)
        Me.Label328.TabIndex = 489
        Me.Label328.Text = "Label328"
        '
        'Label329
        '
        Me.Label329.AutoSize = True
        Me.Label329.Location = New System.Drawing.Point(500, 500)
        Me.Label329.Name = "Label329"
        Me.Label329.Size = New System.Drawing.Size(51, 13)
        Me.Label329.TabIndex = 490
        Me.Label329.Text = "Label329"
        '
        'Label330
        '
        Me.Label330.AutoSize = True
        Me.Label330.Location = New System.Drawing.Point(500, 500)
        Me.Label330.Name = "Label330"
        Me.Label330.Size = New System.Drawing.Size(51, 13)
        Me.Label330.TabIndex = 491
        Me.Label330.Text = "Label330"
        '
        'Label331
        '
        Me.Label331.AutoSize = True
        Me.Label331.Location = New System.Drawing.Point(500, 500)
        Me.Label331.Name = "Label331"
        Me.Label331.Size = New System.Drawing.Size(51, 13)
        Me.Label331.TabIndex = 492
        Me.Label331.Text = "Label331"
        '
        'Label332
        '
        Me.Label332.AutoSize = True
        Me.Label332.Location = New System.Drawing.Point(500, 500)
        Me.Label332.Name = "Label332"
        Me.Label332.Size = New System.Drawing.Size(51, 13)
        Me.Label332.TabIndex = 493
        Me.Label332.Text = "Label332"
        '
        'Label333
        '
        Me.Label333.AutoSize = True
        Me.Label333.Location = New System.Drawing.Point(500, 500)
        Me.Label333.Name = "Label333"
        Me.Label333.Size = New System.Drawing.Size(51, 13)
        Me.Label333.TabIndex = 494
        Me.Label333.Text = "Label333"
        '
        'Label334
        '
        Me.Label334.AutoSize = True
        Me.Label334.Location = New System.Drawing.Point(500, 500)
        Me.Label334.Name = "Label334"
        Me.Label334.Size = New System.Drawing.Size(51, 13)
        Me.Label334.TabIndex = 495
        Me.Label334.Text = "Label334"
        '
        'Label335
        '
        Me.Label335.AutoSize = True
        Me.Label335.Location = New System.Drawing.Point(500, 500)
        Me.Label335.Name = "Label335"
        Me.Label335.Size = New System.Drawing.Size(51, 13)
        Me.Label335.TabIndex = 496
        Me.Label335.Text = "Label335"
        '
        'Label336
        '
        Me.Label336.AutoSize = True
        Me.Label336.Location = New System.Drawing.Point(500, 500)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(51, 13)
        Me.Label336.TabIndex = 497
        Me.Label336.Text = "Label336"
        '
        'Label337
        '
        Me.Label337.AutoSize = True
        Me.Label337.Location = New System.Drawing.Point(500, 500)
        Me.Label337.Name = "Label337"
        Me.Label337.Size = New System.Drawing.Size(51, 13)
        Me.Label337.TabIndex = 498
        Me.Label337.Text = "Label337"
        '
        'Label338
        '
        Me.Label338.AutoSize = True
        Me.Label338.Location = New System.Drawing.Point(500, 500)
        Me.Label338.Name = "Label338"
        Me.Label338.Size = New System.Drawing.Size(51, 13)
        Me.Label338.TabIndex = 499
        Me.Label338.Text = "Label338"
        '
        'Label339
        '
        Me.Label339.AutoSize = True
        Me.Label339.Location = New System.Drawing.Point(500, 500)
        Me.Label339.Name = "Label339"
        Me.Label339.Size = New System.Drawing.Size(51, 13)
        Me.Label339.TabIndex = 500
        Me.Label339.Text = "Label339"
        '
        'Label340
        '
        Me.Label340.AutoSize = True
        Me.Label340.Location = New System.Drawing.Point(500, 500)
        Me.Label340.Name = "Label340"
        Me.Label340.Size = New System.Drawing.Size(51, 13)
        Me.Label340.TabIndex = 501
        Me.Label340.Text = "Label340"
        '
        'Label341
        '
        Me.Label341.AutoSize = True
        Me.Label341.Location = New System.Drawing.Point(500, 500)
        Me.Label341.Name = "Label341"
        Me.Label341.Size = New System.Drawing.Size(51, 13)
        Me.Label341.TabIndex = 502
        Me.Label341.Text = "Label341"
        '
        'Label342
        '
        Me.Label342.AutoSize = True
        Me.Label342.Location = New System.Drawing.Point(500, 500)
        Me.Label342.Name = "Label342"
        Me.Label342.Size = New System.Drawing.Size(51, 13)
        Me.Label342.TabIndex = 503
        Me.Label342.Text = "Label342"
        '
        'Label343
        '
        Me.Label343.AutoSize = True
        Me.Label343.Location = New System.Drawing.Point(500, 500)
        Me.Label343.Name = "Label343"
        Me.Label343.Size = New System.Drawing.Size(51, 13)
        Me.Label343.TabIndex = 504
        Me.Label343.Text = "Label343"
        '
        'Label344
        '
        Me.Label344.AutoSize = True
        Me.Label344.Location = New System.Drawing.Point(500, 500)
        Me.Label344.Name = "Label344"
        Me.Label344.Size = New System.Drawing.Size(51, 13)
        Me.Label344.TabIndex = 505
        Me.Label344.Text = "Label344"
        '
        'Label345
        '
        Me.Label345.AutoSize = True
        Me.Label345.Location = New System.Drawing.Point(500, 500)
        Me.Label345.Name = "Label345"
        Me.Label345.Size = New System.Drawing.Size(51, 13)
        Me.Label345.TabIndex = 506
        Me.Label345.Text = "Label345"
        '
        'Label346
        '
        Me.Label346.AutoSize = True
        Me.Label346.Location = New System.Drawing.Point(500, 500)
        Me.Label346.Name = "Label346"
        Me.Label346.Size = New System.Drawing.Size(51, 13)
        Me.Label346.TabIndex = 507
        Me.Label346.Text = "Label346"
        '
        'Label347
        '
        Me.Label347.AutoSize = True
        Me.Label347.Location = New System.Drawing.Point(500, 500)
        Me.Label347.Name = "Label347"
        Me.Label347.Size = New System.Drawing.Size(51, 13)
        Me.Label347.TabIndex = 508
        Me.Label347.Text = "Label347"
        '
        'Label348
        '
        Me.Label348.AutoSize = True
        Me.Label348.Location = New System.Drawing.Point(500, 500)
        Me.Label348.Name = "Label348"
        Me.Label348.Size = New System.Drawing.Size(51, 13)
        Me.Label348.TabIndex = 509
        Me.Label348.Text = "Label348"
        '
        'Label349
        '
        Me.Label349.AutoSize = True
        Me.Label349.Location = New System.Drawing.Point(500, 500)
        Me.Label349.Name = "Label349"
        Me.Label349.Size = New System.Drawing.Size(51, 13)
        Me.Label349.TabIndex = 510
        Me.Label349.Text = "Label349"
        '
        'Label350
        '
        Me.Label350.AutoSize = True
        Me.Label350.Location = New System.Drawing.Point(500, 500)
        Me.Label350.Name = "Label350"
        Me.Label350.Size = New System.Drawing.Size(51, 13)
        Me.Label350.TabIndex = 511
        Me.Label350.Text = "Label350"
        '
        'Label351
        '
        Me.Label351.AutoSize = True
        Me.Label351.Location = New System.Drawing.Point(500, 500)
        Me.Label351.Name = "Label351"
        Me.Label351.Size = New System.Drawing.Size(51, 13)
        Me.Label351.TabIndex = 512
        Me.Label351.Text = "Label351"
        '
        'Label352
        '
        Me.Label352.AutoSize = True
        Me.Label352.Location = New System.Drawing.Point(500, 500)
        Me.Label352.Name = "Label352"
        Me.Label352.Size = New System.Drawing.Size(51, 13)
        Me.Label352.TabIndex = 513
        Me.Label352.Text = "Label352"
        '
        'Label353
        '
        Me.Label353.AutoSize = True
        Me.Label353.Location = New System.Drawing.Point(500, 500)
        Me.Label353.Name = "Label353"
        Me.Label353.Size = New System.Drawing.Size(51, 13)
        Me.Label353.TabIndex = 514
        Me.Label353.Text = "Label353"
        '
        'Label354
        '
        Me.Label354.AutoSize = True
        Me.Label354.Location = New System.Drawing.Point(500, 500)
        Me.Label354.Name = "Label354"
        Me.Label354.Size = New System.Drawing.Size(51, 13)
        Me.Label354.TabIndex = 515
        Me.Label354.Text = "Label354"
        '
        'Label355
        '
        Me.Label355.AutoSize = True
        Me.Label355.Location = New System.Drawing.Point(500, 500)
        Me.Label355.Name = "Label355"
        Me.Label355.Size = New System.Drawing.Size(51, 13)
        Me.Label355.TabIndex = 516
        Me.Label355.Text = "Label355"
        '
        'Label356
        '
        Me.Label356.AutoSize = True
        Me.Label356.Location = New System.Drawing.Point(500, 500)
        Me.Label356.Name = "Label356"
        Me.Label356.Size = New System.Drawing.Size(51, 13)
        Me.Label356.TabIndex = 517
        Me.Label356.Text = "Label356"
        '
        'Label357
        '
        Me.Label357.AutoSize = True
        Me.Label357.Location = New System.Drawing.Point(500, 500)
        Me.Label357.Name = "Label357"
        Me.Label357.Size = New System.Drawing.Size(51, 13)
        Me.Label357.TabIndex = 518
        Me.Label357.Text = "Label357"
        '
        'Label358
        '
        Me.Label358.AutoSize = True
        Me.Label358.Location = New System.Drawing.Point(500, 500)
        Me.Label358.Name = "Label358"
        Me.Label358.Size = New System.Drawing.Size(51, 13)
        Me.Label358.TabIndex = 519
        Me.Label358.Text = "Label358"
        '
        'Label359
        '
        Me.Label359.AutoSize = True
        Me.Label359.Location = New System.Drawing.Point(500, 500)
        Me.Label359.Name = "Label359"
        Me.Label359.Size = New System.Drawing.Size(51, 13)
        Me.Label359.TabIndex = 520
        Me.Label359.Text = "Label359"
        '
        'Label360
        '
        Me.Label360.AutoSize = True
        Me.Label360.Location = New System.Drawing.Point(500, 500)
        Me.Label360.Name = "Label360"
        Me.Label360.Size = New System.Drawing.Size(51, 13)
        Me.Label360.TabIndex = 521
        Me.Label360.Text = "Label360"
        '
        'Label361
        '
        Me.Label361.AutoSize = True
        Me.Label361.Location = New System.Drawing.Point(500, 500)
        Me.Label361.Name = "Label361"
        Me.Label361.Size = New System.Drawing.Size(51, 13)
        Me.Label361.TabIndex = 522
        Me.Label361.Text = "Label361"
        '
        'Label362
        '
        Me.Label362.AutoSize = True
        Me.Label362.Location = New System.Drawing.Point(500, 500)
        Me.Label362.Name = "Label362"
        Me.Label362.Size = New System.Drawing.Size(51, 13)
        Me.Label362.TabIndex = 523
        Me.Label362.Text = "Label362"
        '
        'Label363
        '
        Me.Label363.AutoSize = True
        Me.Label363.Location = New System.Drawing.Point(500, 500)
        Me.Label363.Name = "Label363"
        Me.Label363.Size = New System.Drawing.Size(51, 13)
        Me.Label363.TabIndex = 524
        Me.Label363.Text = "Label363"
        '
        'Label364
        '
        Me.Label364.AutoSize = True
        Me.Label364.Location = New System.Drawing.Point(500, 500)
        Me.Label364.Name = "Label364"
        Me.Label364.Size = New System.Drawing.Size(51, 13)
        Me.Label364.TabIndex = 525
        Me.Label364.Text = "Label364"
        '
        'Label365
        '
        Me.Label365.AutoSize = True
        Me.Label365.Location = New System.Drawing.Point(500, 500)
        Me.Label365.Name = "Label365"
        Me.Label365.Size = New System.Drawing.Size(51, 13)
        Me.Label365.TabIndex = 526
        Me.Label365.Text = "Label365"
        '
        'Label366
        '
        Me.Label366.AutoSize = True
        Me.Label366.Location = New System.Drawing.Point(500, 500)
        Me.Label366.Name = "Label366"
        Me.Label366.Size = New System.Drawing.Size(51, 13)
        Me.Label366.TabIndex = 527
        Me.Label366.Text = "Label366"
        '
        'Label367
        '
        Me.Label367.AutoSize = True
        Me.Label367.Location = New System.Drawing.Point(500, 500)
        Me.Label367.Name = "Label367"
        Me.Label367.Size = New System.Drawing.Size(51, 13)
        Me.Label367.TabIndex = 528
        Me.Label367.Text = "Label367"
        '
        'Label368
        '
        Me.Label368.AutoSize = True
        Me.Label368.Location = New System.Drawing.Point(500, 500)
        Me.Label368.Name = "Label368"
        Me.Label368.Size = New System.Drawing.Size(51, 13)
        Me.Label368.TabIndex = 529
        Me.Label368.Text = "Label368"
        '
        'Label369
        '
        Me.Label369.AutoSize = True
        Me.Label369.Location = New System.Drawing.Point(500, 500)
        Me.Label369.Name = "Label369"
        Me.Label369.Size = New System.Drawing.Size(51, 13)
        Me.Label369.TabIndex = 530
        Me.Label369.Text = "Label369"
        '
        'Label370
        '
        Me.Label370.AutoSize = True
        Me.Label370.Location = New System.Drawing.Point(500, 500)
        Me.Label370.Name = "Label370"
        Me.Label370.Size = New System.Drawing.Size(51, 13)
        Me.Label370.TabIndex = 531
        Me.Label370.Text = "Label370"
        '
        'Label371
        '
        Me.Label371.AutoSize = True
        Me.Label371.Location = New System.Drawing.Point(500, 500)
        Me.Label371.Name = "Label371"
        Me.Label371.Size = New System.Drawing.Size(51, 13)
        Me.Label371.TabIndex = 532
        Me.Label371.Text = "Label371"
        '
        'Label372
        '
        Me.Label372.AutoSize = True
        Me.Label372.Location = New System.Drawing.Point(500, 500)
        Me.Label372.Name = "Label372"
        Me.Label372.Size = New System.Drawing.Size(51, 13)
        Me.Label372.TabIndex = 533
        Me.Label372.Text = "Label372"
        '
        'Label373
        '
        Me.Label373.AutoSize = True
        Me.Label373.Location = New System.Drawing.Point(500, 500)
        Me.Label373.Name = "Label373"
        Me.Label373.Size = New System.Drawing.Size(51, 13)
        Me.Label373.TabIndex = 534
        Me.Label373.Text = "Label373"
        '
        'Label374
        '
        Me.Label374.AutoSize = True
        Me.Label374.Location = New System.Drawing.Point(500, 500)
        Me.Label374.Name = "Label374"
        Me.Label374.Size = New System.Drawing.Size(51, 13)
        Me.Label374.TabIndex = 535
        Me.Label374.Text = "Label374"
        '
        'Label375
        '
        Me.Label375.AutoSize = True
        Me.Label375.Location = New System.Drawing.Point(500, 500)
        Me.Label375.Name = "Label375"
        Me.Label375.Size = New System.Drawing.Size(51, 13)
        Me.Label375.TabIndex = 536
        Me.Label375.Text = "Label375"
        '
        'Label376
        '
        Me.Label376.AutoSize = True
        Me.Label376.Location = New System.Drawing.Point(500, 500)
        Me.Label376.Name = "Label376"
        Me.Label376.Size = New System.Drawing.Size(51, 13)
        Me.Label376.TabIndex = 537
        Me.Label376.Text = "Label376"
        '
        'Label377
        '
        Me.Label377.AutoSize = True
        Me.Label377.Location = New System.Drawing.Point(500, 500)
        Me.Label377.Name = "Label377"
        Me.Label377.Size = New System.Drawing.Size(51, 13)
        Me.Label377.TabIndex = 538
        Me.Label377.Text = "Label377"
        '
        'Label378
        '
        Me.Label378.AutoSize = True
        Me.Label378.Location = New System.Drawing.Point(500, 500)
        Me.Label378.Name = "Label378"
        Me.Label378.Size = New System.Drawing.Size(51, 13)
        Me.Label378.TabIndex = 539
        Me.Label378.Text = "Label378"
        '
        'Label379
        '
        Me.Label379.AutoSize = True
        Me.Label379.Location = New System.Drawing.Point(500, 500)
        Me.Label379.Name = "Label379"
        Me.Label379.Size = New System.Drawing.Size(51, 13)
        Me.Label379.TabIndex = 540
        Me.Label379.Text = "Label379"
        '
        'Label380
        '
        Me.Label380.AutoSize = True
        Me.Label380.Location = New System.Drawing.Point(500, 500)
        Me.Label380.Name = "Label380"
        Me.Label380.Size = New System.Drawing.Size(51, 13)
        Me.Label380.TabIndex = 541
        Me.Label380.Text = "Label380"
        '
        'Label381
        '
        Me.Label381.AutoSize = True
        Me.Label381.Location = New System.Drawing.Point(500, 500)
        Me.Label381.Name = "Label381"
        Me.Label381.Size = New System.Drawing.Size(51, 13)
        Me.Label381.TabIndex = 542
        Me.Label381.Text = "Label381"
        '
        'Label382
        '
        Me.Label382.AutoSize = True
        Me.Label382.Location = New System.Drawing.Point(500, 500)
        Me.Label382.Name = "Label382"
        Me.Label382.Size = New System.Drawing.Size(51, 13)
        Me.Label382.TabIndex = 543
        Me.Label382.Text = "Label382"
        '
        'Label383
        '
        Me.Label383.AutoSize = True
        Me.Label383.Location = New System.Drawing.Point(500, 500)
        Me.Label383.Name = "Label383"
        Me.Label383.Size = New System.Drawing.Size(51, 13)
        Me.Label383.TabIndex = 544
        Me.Label383.Text = "Label383"
        '
        'Label384
        '
        Me.Label384.AutoSize = True
        Me.Label384.Location = New System.Drawing.Point(500, 500)
        Me.Label384.Name = "Label384"
        Me.Label384.Size = New System.Drawing.Size(51, 13)
        Me.Label384.TabIndex = 545
        Me.Label384.Text = "Label384"
        '
        'Label385
        '
        Me.Label385.AutoSize = True
        Me.Label385.Location = New System.Drawing.Point(500, 500)
        Me.Label385.Name = "Label385"
        Me.Label385.Size = New System.Drawing.Size(51, 13)
        Me.Label385.TabIndex = 546
        Me.Label385.Text = "Label385"
        '
        'Label386
        '
        Me.Label386.AutoSize = True
        Me.Label386.Location = New System.Drawing.Point(500, 500)
        Me.Label386.Name = "Label386"
        Me.Label386.Size = New System.Drawing.Size(51, 13)
        Me.Label386.TabIndex = 547
        Me.Label386.Text = "Label386"
        '
        'Label387
        '
        Me.Label387.AutoSize = True
        Me.Label387.Location = New System.Drawing.Point(500, 500)
        Me.Label387.Name = "Label387"
        Me.Label387.Size = New System.Drawing.Size(51, 13)
        Me.Label387.TabIndex = 548
        Me.Label387.Text = "Label387"
        '
        'Label388
        '
        Me.Label388.AutoSize = True
        Me.Label388.Location = New System.Drawing.Point(500, 500)
        Me.Label388.Name = "Label388"
        Me.Label388.Size = New System.Drawing.Size(51, 13)
        Me.Label388.TabIndex = 549
        Me.Label388.Text = "Label388"
        '
        'Label389
        '
        Me.Label389.AutoSize = True
        Me.Label389.Location = New System.Drawing.Point(500, 500)
        Me.Label389.Name = "Label389"
        Me.Label389.Size = New System.Drawing.Size(51, 13)
        Me.Label389.TabIndex = 550
        Me.Label389.Text = "Label389"
        '
        'Label390
        '
        Me.Label390.AutoSize = True
        Me.Label390.Location = New System.Drawing.Point(500, 500)
        Me.Label390.Name = "Label390"
        Me.Label390.Size = New System.Drawing.Size(51, 13)
        Me.Label390.TabIndex = 551
        Me.Label390.Text = "Label390"
        '
        'Label391
        '
        Me.Label391.AutoSize = True
        Me.Label391.Location = New System.Drawing.Point(500, 500)
        Me.Label391.Name = "Label391"
        Me.Label391.Size = New System.Drawing.Size(51, 13)
        Me.Label391.TabIndex = 552
        Me.Label391.Text = "Label391"
        '
        'Label392
        '
        Me.Label392.AutoSize = True
        Me.Label392.Location = New System.Drawing.Point(500, 500)
        Me.Label392.Name = "Label392"
        Me.Label392.Size = New System.Drawing.Size(51, 13)
        Me.Label392.TabIndex = 553
        Me.Label392.Text = "Label392"
        '
        'Label393
        '
        Me.Label393.AutoSize = True
        Me.Label393.Location = New System.Drawing.Point(500, 500)
        Me.Label393.Name = "Label393"
        Me.Label393.Size = New System.Drawing.Size(51, 13)
        Me.Label393.TabIndex = 554
        Me.Label393.Text = "Label393"
        '
        'Label394
        '
        Me.Label394.AutoSize = True
        Me.Label394.Location = New System.Drawing.Point(500, 500)
        Me.Label394.Name = "Label394"
        Me.Label394.Size = New System.Drawing.Size(51, 13)
        Me.Label394.TabIndex = 555
        Me.Label394.Text = "Label394"
        '
        'Label395
        '
        Me.Label395.AutoSize = True
        Me.Label395.Location = New System.Drawing.Point(500, 500)
        Me.Label395.Name = "Label395"
        Me.Label395.Size = New System.Drawing.Size(51, 13)
        Me.Label395.TabIndex = 556
        Me.Label395.Text = "Label395"
        '
        'Label396
        '
        Me.Label396.AutoSize = True
        Me.Label396.Location = New System.Drawing.Point(500, 500)
        Me.Label396.Name = "Label396"
        Me.Label396.Size = New System.Drawing.Size(51, 13)
        Me.Label396.TabIndex = 557
        Me.Label396.Text = "Label396"
        '
        'Label397
        '
        Me.Label397.AutoSize = True
        Me.Label397.Location = New System.Drawing.Point(500, 500)
        Me.Label397.Name = "Label397"
        Me.Label397.Size = New System.Drawing.Size(51, 13)
        Me.Label397.TabIndex = 558
        Me.Label397.Text = "Label397"
        '
        'Label398
        '
        Me.Label398.AutoSize = True
        Me.Label398.Location = New System.Drawing.Point(500, 500)
        Me.Label398.Name = "Label398"
        Me.Label398.Size = New System.Drawing.Size(51, 13)
        Me.Label398.TabIndex = 559
        Me.Label398.Text = "Label398"
        '
        'Label399
        '
        Me.Label399.AutoSize = True
        Me.Label399.Location = New System.Drawing.Point(500, 500)
        Me.Label399.Name = "Label399"
        Me.Label399.Size = New System.Drawing.Size(51, 13)
        Me.Label399.TabIndex = 560
        Me.Label399.Text = "Label399"
        '
        'Label400
        '
        Me.Label400.AutoSize = True
        Me.Label400.Location = New System.Drawing.Point(500, 500)
        Me.Label400.Name = "Label400"
        Me.Label400.Size = New System.Drawing.Size(51, 13)
        Me.Label400.TabIndex = 561
        Me.Label400.Text = "Label400"
        '
        'Label401
        '
        Me.Label401.AutoSize = True
    End Sub

End Class
