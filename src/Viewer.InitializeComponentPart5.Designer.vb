Partial Class Viewer
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'Label401
        '
        Label401.Location = New System.Drawing.Point(500, 500)
        Label401.Name = "Label401"
        Label401.Size = New System.Drawing.Size(51, 13)
        Label401.TabIndex = 562
        Label401.Text = "Label401"
        '
        'Label402
        '
        Label402.AutoSize = True
        Label402.Location = New System.Drawing.Point(500, 500)
        Label402.Name = "Label402"
        Label402.Size = New System.Drawing.Size(51, 13)
        Label402.TabIndex = 563
        Label402.Text = "Label402"
        '
        'Label403
        '
        Label403.AutoSize = True
        Label403.Location = New System.Drawing.Point(500, 500)
        Label403.Name = "Label403"
        Label403.Size = New System.Drawing.Size(51, 13)
        Label403.TabIndex = 564
        Label403.Text = "Label403"
        '
        'Label404
        '
        Label404.AutoSize = True
        Label404.Location = New System.Drawing.Point(500, 500)
        Label404.Name = "Label404"
        Label404.Size = New System.Drawing.Size(51, 13)
        Label404.TabIndex = 565
        Label404.Text = "Label404"
        '
        'Label405
        '
        Label405.AutoSize = True
        Label405.Location = New System.Drawing.Point(500, 500)
        Label405.Name = "Label405"
        Label405.Size = New System.Drawing.Size(51, 13)
        Label405.TabIndex = 566
        Label405.Text = "Label405"
        '
        'Label406
        '
        Label406.AutoSize = True
        Label406.Location = New System.Drawing.Point(500, 500)
        Label406.Name = "Label406"
        Label406.Size = New System.Drawing.Size(51, 13)
        Label406.TabIndex = 567
        Label406.Text = "Label406"
        '
        'Label407
        '
        Label407.AutoSize = True
        Label407.Location = New System.Drawing.Point(500, 500)
        Label407.Name = "Label407"
        Label407.Size = New System.Drawing.Size(51, 13)
        Label407.TabIndex = 568
        Label407.Text = "Label407"
        '
        'Label408
        '
        Label408.AutoSize = True
        Label408.Location = New System.Drawing.Point(500, 500)
        Label408.Name = "Label408"
        Label408.Size = New System.Drawing.Size(51, 13)
        Label408.TabIndex = 569
        Label408.Text = "Label408"
        '
        'Label409
        '
        Label409.AutoSize = True
        Label409.Location = New System.Drawing.Point(500, 500)
        Label409.Name = "Label409"
        Label409.Size = New System.Drawing.Size(51, 13)
        Label409.TabIndex = 570
        Label409.Text = "Label409"
        '
        'Label410
        '
        Label410.AutoSize = True
        Label410.Location = New System.Drawing.Point(500, 500)
        Label410.Name = "Label410"
        Label410.Size = New System.Drawing.Size(51, 13)
        Label410.TabIndex = 571
        Label410.Text = "Label410"
        '
        'Label411
        '
        Label411.AutoSize = True
        Label411.Location = New System.Drawing.Point(500, 500)
        Label411.Name = "Label411"
        Label411.Size = New System.Drawing.Size(51, 13)
        Label411.TabIndex = 572
        Label411.Text = "Label411"
        '
        'Label412
        '
        Label412.AutoSize = True
        Label412.Location = New System.Drawing.Point(500, 500)
        Label412.Name = "Label412"
        Label412.Size = New System.Drawing.Size(51, 13)
        Label412.TabIndex = 573
        Label412.Text = "Label412"
        '
        'Label413
        '
        Label413.AutoSize = True
        Label413.Location = New System.Drawing.Point(500, 500)
        Label413.Name = "Label413"
        Label413.Size = New System.Drawing.Size(51, 13)
        Label413.TabIndex = 574
        Label413.Text = "Label413"
        '
        'Label414
        '
        Label414.AutoSize = True
        Label414.Location = New System.Drawing.Point(500, 500)
        Label414.Name = "Label414"
        Label414.Size = New System.Drawing.Size(51, 13)
        Label414.TabIndex = 575
        Label414.Text = "Label414"
        '
        'Label415
        '
        Label415.AutoSize = True
        Label415.Location = New System.Drawing.Point(500, 500)
        Label415.Name = "Label415"
        Label415.Size = New System.Drawing.Size(51, 13)
        Label415.TabIndex = 576
        Label415.Text = "Label415"
        '
        'Label416
        '
        Label416.AutoSize = True
        Label416.Location = New System.Drawing.Point(500, 500)
        Label416.Name = "Label416"
        Label416.Size = New System.Drawing.Size(51, 13)
        Label416.TabIndex = 577
        Label416.Text = "Label416"
        '
        'Label417
        '
        Label417.AutoSize = True
        Label417.Location = New System.Drawing.Point(500, 500)
        Label417.Name = "Label417"
        Label417.Size = New System.Drawing.Size(51, 13)
        Label417.TabIndex = 578
        Label417.Text = "Label417"
        '
        'Label418
        '
        Label418.AutoSize = True
        Label418.Location = New System.Drawing.Point(500, 500)
        Label418.Name = "Label418"
        Label418.Size = New System.Drawing.Size(51, 13)
        Label418.TabIndex = 579
        Label418.Text = "Label418"
        '
        'Label419
        '
        Label419.AutoSize = True
        Label419.Location = New System.Drawing.Point(500, 500)
        Label419.Name = "Label419"
        Label419.Size = New System.Drawing.Size(51, 13)
        Label419.TabIndex = 580
        Label419.Text = "Label419"
        '
        'Label420
        '
        Label420.AutoSize = True
        Label420.Location = New System.Drawing.Point(500, 500)
        Label420.Name = "Label420"
        Label420.Size = New System.Drawing.Size(51, 13)
        Label420.TabIndex = 581
        Label420.Text = "Label420"
        '
        'Label421
        '
        Label421.AutoSize = True
        Label421.Location = New System.Drawing.Point(500, 500)
        Label421.Name = "Label421"
        Label421.Size = New System.Drawing.Size(51, 13)
        Label421.TabIndex = 582
        Label421.Text = "Label421"
        '
        'Label422
        '
        Label422.AutoSize = True
        Label422.Location = New System.Drawing.Point(500, 500)
        Label422.Name = "Label422"
        Label422.Size = New System.Drawing.Size(51, 13)
        Label422.TabIndex = 583
        Label422.Text = "Label422"
        '
        'Label423
        '
        Label423.AutoSize = True
        Label423.Location = New System.Drawing.Point(500, 500)
        Label423.Name = "Label423"
        Label423.Size = New System.Drawing.Size(51, 13)
        Label423.TabIndex = 584
        Label423.Text = "Label423"
        '
        'Label424
        '
        Label424.AutoSize = True
        Label424.Location = New System.Drawing.Point(500, 500)
        Label424.Name = "Label424"
        Label424.Size = New System.Drawing.Size(51, 13)
        Label424.TabIndex = 585
        Label424.Text = "Label424"
        '
        'Label425
        '
        Label425.AutoSize = True
        Label425.Location = New System.Drawing.Point(500, 500)
        Label425.Name = "Label425"
        Label425.Size = New System.Drawing.Size(51, 13)
        Label425.TabIndex = 586
        Label425.Text = "Label425"
        '
        'Label426
        '
        Label426.AutoSize = True
        Label426.Location = New System.Drawing.Point(500, 500)
        Label426.Name = "Label426"
        Label426.Size = New System.Drawing.Size(51, 13)
        Label426.TabIndex = 587
        Label426.Text = "Label426"
        '
        'Label427
        '
        Label427.AutoSize = True
        Label427.Location = New System.Drawing.Point(500, 500)
        Label427.Name = "Label427"
        Label427.Size = New System.Drawing.Size(51, 13)
        Label427.TabIndex = 588
        Label427.Text = "Label427"
        '
        'Label428
        '
        Label428.AutoSize = True
        Label428.Location = New System.Drawing.Point(500, 500)
        Label428.Name = "Label428"
        Label428.Size = New System.Drawing.Size(51, 13)
        Label428.TabIndex = 589
        Label428.Text = "Label428"
        '
        'Label429
        '
        Label429.AutoSize = True
        Label429.Location = New System.Drawing.Point(500, 500)
        Label429.Name = "Label429"
        Label429.Size = New System.Drawing.Size(51, 13)
        Label429.TabIndex = 590
        Label429.Text = "Label429"
        '
        'Label430
        '
        Label430.AutoSize = True
        Label430.Location = New System.Drawing.Point(500, 500)
        Label430.Name = "Label430"
        Label430.Size = New System.Drawing.Size(51, 13)
        Label430.TabIndex = 591
        Label430.Text = "Label430"
        '
        'Label431
        '
        Label431.AutoSize = True
        Label431.Location = New System.Drawing.Point(500, 500)
        Label431.Name = "Label431"
        Label431.Size = New System.Drawing.Size(51, 13)
        Label431.TabIndex = 592
        Label431.Text = "Label431"
        '
        'Label432
        '
        Label432.AutoSize = True
        Label432.Location = New System.Drawing.Point(500, 500)
        Label432.Name = "Label432"
        Label432.Size = New System.Drawing.Size(51, 13)
        Label432.TabIndex = 593
        Label432.Text = "Label432"
        '
        'Label433
        '
        Label433.AutoSize = True
        Label433.Location = New System.Drawing.Point(500, 500)
        Label433.Name = "Label433"
        Label433.Size = New System.Drawing.Size(51, 13)
        Label433.TabIndex = 594
        Label433.Text = "Label433"
        '
        'Label434
        '
        Label434.AutoSize = True
        Label434.Location = New System.Drawing.Point(500, 500)
        Label434.Name = "Label434"
        Label434.Size = New System.Drawing.Size(51, 13)
        Label434.TabIndex = 595
        Label434.Text = "Label434"
        '
        'Label435
        '
        Label435.AutoSize = True
        Label435.Location = New System.Drawing.Point(500, 500)
        Label435.Name = "Label435"
        Label435.Size = New System.Drawing.Size(51, 13)
        Label435.TabIndex = 596
        Label435.Text = "Label435"
        '
        'Label436
        '
        Label436.AutoSize = True
        Label436.Location = New System.Drawing.Point(500, 500)
        Label436.Name = "Label436"
        Label436.Size = New System.Drawing.Size(51, 13)
        Label436.TabIndex = 597
        Label436.Text = "Label436"
        '
        'Label437
        '
        Label437.AutoSize = True
        Label437.Location = New System.Drawing.Point(500, 500)
        Label437.Name = "Label437"
        Label437.Size = New System.Drawing.Size(51, 13)
        Label437.TabIndex = 598
        Label437.Text = "Label437"
        '
        'Label438
        '
        Label438.AutoSize = True
        Label438.Location = New System.Drawing.Point(500, 500)
        Label438.Name = "Label438"
        Label438.Size = New System.Drawing.Size(51, 13)
        Label438.TabIndex = 599
        Label438.Text = "Label438"
        '
        'Label439
        '
        Label439.AutoSize = True
        Label439.Location = New System.Drawing.Point(500, 500)
        Label439.Name = "Label439"
        Label439.Size = New System.Drawing.Size(51, 13)
        Label439.TabIndex = 600
        Label439.Text = "Label439"
        '
        'Label440
        '
        Label440.AutoSize = True
        Label440.Location = New System.Drawing.Point(500, 500)
        Label440.Name = "Label440"
        Label440.Size = New System.Drawing.Size(51, 13)
        Label440.TabIndex = 601
        Label440.Text = "Label440"
        '
        'Label441
        '
        Label441.AutoSize = True
        Label441.Location = New System.Drawing.Point(500, 500)
        Label441.Name = "Label441"
        Label441.Size = New System.Drawing.Size(51, 13)
        Label441.TabIndex = 602
        Label441.Text = "Label441"
        '
        'Label442
        '
        Label442.AutoSize = True
        Label442.Location = New System.Drawing.Point(500, 500)
        Label442.Name = "Label442"
        Label442.Size = New System.Drawing.Size(51, 13)
        Label442.TabIndex = 603
        Label442.Text = "Label442"
        '
        'Label443
        '
        Label443.AutoSize = True
        Label443.Location = New System.Drawing.Point(500, 500)
        Label443.Name = "Label443"
        Label443.Size = New System.Drawing.Size(51, 13)
        Label443.TabIndex = 604
        Label443.Text = "Label443"
        '
        'Label444
        '
        Label444.AutoSize = True
        Label444.Location = New System.Drawing.Point(500, 500)
        Label444.Name = "Label444"
        Label444.Size = New System.Drawing.Size(51, 13)
        Label444.TabIndex = 605
        Label444.Text = "Label444"
        '
        'Label445
        '
        Label445.AutoSize = True
        Label445.Location = New System.Drawing.Point(500, 500)
        Label445.Name = "Label445"
        Label445.Size = New System.Drawing.Size(51, 13)
        Label445.TabIndex = 606
        Label445.Text = "Label445"
        '
        'Label446
        '
        Label446.AutoSize = True
        Label446.Location = New System.Drawing.Point(500, 500)
        Label446.Name = "Label446"
        Label446.Size = New System.Drawing.Size(51, 13)
        Label446.TabIndex = 607
        Label446.Text = "Label446"
        '
        'Label447
        '
        Label447.AutoSize = True
        Label447.Location = New System.Drawing.Point(500, 500)
        Label447.Name = "Label447"
        Label447.Size = New System.Drawing.Size(51, 13)
        Label447.TabIndex = 608
        Label447.Text = "Label447"
        '
        'Label448
        '
        Label448.AutoSize = True
        Label448.Location = New System.Drawing.Point(500, 500)
        Label448.Name = "Label448"
        Label448.Size = New System.Drawing.Size(51, 13)
        Label448.TabIndex = 609
        Label448.Text = "Label448"
        '
        'Label449
        '
        Label449.AutoSize = True
        Label449.Location = New System.Drawing.Point(500, 500)
        Label449.Name = "Label449"
        Label449.Size = New System.Drawing.Size(51, 13)
        Label449.TabIndex = 610
        Label449.Text = "Label449"
        '
        'Label450
        '
        Label450.AutoSize = True
        Label450.Location = New System.Drawing.Point(500, 500)
        Label450.Name = "Label450"
        Label450.Size = New System.Drawing.Size(51, 13)
        Label450.TabIndex = 611
        Label450.Text = "Label450"
        '
        'Label451
        '
        Label451.AutoSize = True
        Label451.Location = New System.Drawing.Point(500, 500)
        Label451.Name = "Label451"
        Label451.Size = New System.Drawing.Size(51, 13)
        Label451.TabIndex = 612
        Label451.Text = "Label451"
        '
        'Label452
        '
        Label452.AutoSize = True
        Label452.Location = New System.Drawing.Point(500, 500)
        Label452.Name = "Label452"
        Label452.Size = New System.Drawing.Size(51, 13)
        Label452.TabIndex = 613
        Label452.Text = "Label452"
        '
        'Label453
        '
        Label453.AutoSize = True
        Label453.Location = New System.Drawing.Point(500, 500)
        Label453.Name = "Label453"
        Label453.Size = New System.Drawing.Size(51, 13)
        Label453.TabIndex = 614
        Label453.Text = "Label453"
        '
        'Label454
        '
        Label454.AutoSize = True
        Label454.Location = New System.Drawing.Point(500, 500)
        Label454.Name = "Label454"
        Label454.Size = New System.Drawing.Size(51, 13)
        Label454.TabIndex = 615
        Label454.Text = "Label454"
        '
        'Label455
        '
        Label455.AutoSize = True
        Label455.Location = New System.Drawing.Point(500, 500)
        Label455.Name = "Label455"
        Label455.Size = New System.Drawing.Size(51, 13)
        Label455.TabIndex = 616
        Label455.Text = "Label455"
        '
        'Label456
        '
        Label456.AutoSize = True
        Label456.Location = New System.Drawing.Point(500, 500)
        Label456.Name = "Label456"
        Label456.Size = New System.Drawing.Size(51, 13)
        Label456.TabIndex = 617
        Label456.Text = "Label456"
        '
        'Label457
        '
        Label457.AutoSize = True
        Label457.Location = New System.Drawing.Point(500, 500)
        Label457.Name = "Label457"
        Label457.Size = New System.Drawing.Size(51, 13)
        Label457.TabIndex = 618
        Label457.Text = "Label457"
        '
        'Label458
        '
        Label458.AutoSize = True
        Label458.Location = New System.Drawing.Point(500, 500)
        Label458.Name = "Label458"
        Label458.Size = New System.Drawing.Size(51, 13)
        Label458.TabIndex = 619
        Label458.Text = "Label458"
        '
        'Label459
        '
        Label459.AutoSize = True
        Label459.Location = New System.Drawing.Point(500, 500)
        Label459.Name = "Label459"
        Label459.Size = New System.Drawing.Size(51, 13)
        Label459.TabIndex = 620
        Label459.Text = "Label459"
        '
        'Label460
        '
        Label460.AutoSize = True
        Label460.Location = New System.Drawing.Point(500, 500)
        Label460.Name = "Label460"
        Label460.Size = New System.Drawing.Size(51, 13)
        Label460.TabIndex = 621
        Label460.Text = "Label460"
        '
        'Label461
        '
        Label461.AutoSize = True
        Label461.Location = New System.Drawing.Point(500, 500)
        Label461.Name = "Label461"
        Label461.Size = New System.Drawing.Size(51, 13)
        Label461.TabIndex = 622
        Label461.Text = "Label461"
        '
        'Label462
        '
        Label462.AutoSize = True
        Label462.Location = New System.Drawing.Point(500, 500)
        Label462.Name = "Label462"
        Label462.Size = New System.Drawing.Size(51, 13)
        Label462.TabIndex = 623
        Label462.Text = "Label462"
        '
        'Label463
        '
        Label463.AutoSize = True
        Label463.Location = New System.Drawing.Point(500, 500)
        Label463.Name = "Label463"
        Label463.Size = New System.Drawing.Size(51, 13)
        Label463.TabIndex = 624
        Label463.Text = "Label463"
        '
        'Label464
        '
        Label464.AutoSize = True
        Label464.Location = New System.Drawing.Point(500, 500)
        Label464.Name = "Label464"
        Label464.Size = New System.Drawing.Size(51, 13)
        Label464.TabIndex = 625
        Label464.Text = "Label464"
        '
        'Label465
        '
        Label465.AutoSize = True
        Label465.Location = New System.Drawing.Point(500, 500)
        Label465.Name = "Label465"
        Label465.Size = New System.Drawing.Size(51, 13)
        Label465.TabIndex = 626
        Label465.Text = "Label465"
        '
        'Label466
        '
        Label466.AutoSize = True
        Label466.Location = New System.Drawing.Point(500, 500)
        Label466.Name = "Label466"
        Label466.Size = New System.Drawing.Size(51, 13)
        Label466.TabIndex = 627
        Label466.Text = "Label466"
        '
        'Label467
        '
        Label467.AutoSize = True
        Label467.Location = New System.Drawing.Point(500, 500)
        Label467.Name = "Label467"
        Label467.Size = New System.Drawing.Size(51, 13)
        Label467.TabIndex = 628
        Label467.Text = "Label467"
        '
        'Label468
        '
        Label468.AutoSize = True
        Label468.Location = New System.Drawing.Point(500, 500)
        Label468.Name = "Label468"
        Label468.Size = New System.Drawing.Size(51, 13)
        Label468.TabIndex = 629
        Label468.Text = "Label468"
        '
        'Label469
        '
        Label469.AutoSize = True
        Label469.Location = New System.Drawing.Point(500, 500)
        Label469.Name = "Label469"
        Label469.Size = New System.Drawing.Size(51, 13)
        Label469.TabIndex = 630
        Label469.Text = "Label469"
        '
        'Label470
        '
        Label470.AutoSize = True
        Label470.Location = New System.Drawing.Point(500, 500)
        Label470.Name = "Label470"
        Label470.Size = New System.Drawing.Size(51, 13)
        Label470.TabIndex = 631
        Label470.Text = "Label470"
        '
        'Label471
        '
        Label471.AutoSize = True
        Label471.Location = New System.Drawing.Point(500, 500)
        Label471.Name = "Label471"
        Label471.Size = New System.Drawing.Size(51, 13)
        Label471.TabIndex = 632
        Label471.Text = "Label471"
        '
        'Label472
        '
        Label472.AutoSize = True
        Label472.Location = New System.Drawing.Point(500, 500)
        Label472.Name = "Label472"
        Label472.Size = New System.Drawing.Size(51, 13)
        Label472.TabIndex = 633
        Label472.Text = "Label472"
        '
        'Label473
        '
        Label473.AutoSize = True
        Label473.Location = New System.Drawing.Point(500, 500)
        Label473.Name = "Label473"
        Label473.Size = New System.Drawing.Size(51, 13)
        Label473.TabIndex = 634
        Label473.Text = "Label473"
        '
        'Label474
        '
        Label474.AutoSize = True
        Label474.Location = New System.Drawing.Point(500, 500)
        Label474.Name = "Label474"
        Label474.Size = New System.Drawing.Size(51, 13)
        Label474.TabIndex = 635
        Label474.Text = "Label474"
        '
        'Label475
        '
        Label475.AutoSize = True
        Label475.Location = New System.Drawing.Point(500, 500)
        Label475.Name = "Label475"
        Label475.Size = New System.Drawing.Size(51, 13)
        Label475.TabIndex = 636
        Label475.Text = "Label475"
        '
        'Label476
        '
        Label476.AutoSize = True
        Label476.Location = New System.Drawing.Point(500, 500)
        Label476.Name = "Label476"
        Label476.Size = New System.Drawing.Size(51, 13)
        Label476.TabIndex = 637
        Label476.Text = "Label476"
        '
        'Label477
        '
        Label477.AutoSize = True
        Label477.Location = New System.Drawing.Point(500, 500)
        Label477.Name = "Label477"
        Label477.Size = New System.Drawing.Size(51, 13)
        Label477.TabIndex = 638
        Label477.Text = "Label477"
        '
        'Label478
        '
        Label478.AutoSize = True
        Label478.Location = New System.Drawing.Point(500, 500)
        Label478.Name = "Label478"
        Label478.Size = New System.Drawing.Size(51, 13)
        Label478.TabIndex = 639
        Label478.Text = "Label478"
        '
        'Label479
        '
        Label479.AutoSize = True
        Label479.Location = New System.Drawing.Point(500, 500)
        Label479.Name = "Label479"
        Label479.Size = New System.Drawing.Size(51, 13)
        Label479.TabIndex = 640
        Label479.Text = "Label479"
        '
        'Label480
        '
        Label480.AutoSize = True
        Label480.Location = New System.Drawing.Point(500, 500)
        Label480.Name = "Label480"
        Label480.Size = New System.Drawing.Size(51, 13)
        Label480.TabIndex = 641
        Label480.Text = "Label480"
        '
        'Label481
        '
        Label481.AutoSize = True
        Label481.Location = New System.Drawing.Point(500, 500)
        Label481.Name = "Label481"
        Label481.Size = New System.Drawing.Size(51, 13)
        Label481.TabIndex = 642
        Label481.Text = "Label481"
        '
        'Label482
        '
        Label482.AutoSize = True
        Label482.Location = New System.Drawing.Point(500, 500)
        Label482.Name = "Label482"
        Label482.Size = New System.Drawing.Size(51, 13)
        Label482.TabIndex = 643
        Label482.Text = "Label482"
        '
        'Label483
        '
        Label483.AutoSize = True
        Label483.Location = New System.Drawing.Point(500, 500)
        Label483.Name = "Label483"
        Label483.Size = New System.Drawing.Size(51, 13)
        Label483.TabIndex = 644
        Label483.Text = "Label483"
        '
        'Label484
        '
        Label484.AutoSize = True
        Label484.Location = New System.Drawing.Point(500, 500)
        Label484.Name = "Label484"
        Label484.Size = New System.Drawing.Size(51, 13)
        Label484.TabIndex = 645
        Label484.Text = "Label484"
        '
        'Label485
        '
        Label485.AutoSize = True
        Label485.Location = New System.Drawing.Point(500, 500)
        Label485.Name = "Label485"
        Label485.Size = New System.Drawing.Size(51, 13)
        Label485.TabIndex = 646
        Label485.Text = "Label485"
        '
        'Label486
        '
        Label486.AutoSize = True
        Label486.Location = New System.Drawing.Point(500, 500)
        Label486.Name = "Label486"
        Label486.Size = New System.Drawing.Size(51, 13)
        Label486.TabIndex = 647
        Label486.Text = "Label486"
        '
        'Label487
        '
        Label487.AutoSize = True
        Label487.Location = New System.Drawing.Point(500, 500)
        Label487.Name = "Label487"
        Label487.Size = New System.Drawing.Size(51, 13)
        Label487.TabIndex = 648
        Label487.Text = "Label487"
        '
        'Label488
        '
        Label488.AutoSize = True
        Label488.Location = New System.Drawing.Point(500, 500)
        Label488.Name = "Label488"
        Label488.Size = New System.Drawing.Size(51, 13)
        Label488.TabIndex = 649
        Label488.Text = "Label488"
        '
        'Label489
        '
        Label489.AutoSize = True
        Label489.Location = New System.Drawing.Point(500, 500)
        Label489.Name = "Label489"
        Label489.Size = New System.Drawing.Size(51, 13)
        Label489.TabIndex = 650
        Label489.Text = "Label489"
        '
        'Label490
        '
        Label490.AutoSize = True
        Label490.Location = New System.Drawing.Point(500, 500)
        Label490.Name = "Label490"
        Label490.Size = New System.Drawing.Size(51, 13)
        Label490.TabIndex = 651
        Label490.Text = "Label490"
        '
        'Label491
        '
        Label491.AutoSize = True
        Label491.Location = New System.Drawing.Point(500, 500)
        Label491.Name = "Label491"
        Label491.Size = New System.Drawing.Size(51, 13)
        Label491.TabIndex = 652
        Label491.Text = "Label491"
        '
        'Label492
        '
        Label492.AutoSize = True
        Label492.Location = New System.Drawing.Point(500, 500)
        Label492.Name = "Label492"
        Label492.Size = New System.Drawing.Size(51, 13)
        Label492.TabIndex = 653
        Label492.Text = "Label492"
        '
        'Label493
        '
        Label493.AutoSize = True
        Label493.Location = New System.Drawing.Point(500, 500)
        Label493.Name = "Label493"
        Label493.Size = New System.Drawing.Size(51, 13)
        Label493.TabIndex = 654
        Label493.Text = "Label493"
        '
        'Label494
        '
        Label494.AutoSize = True
        Label494.Location = New System.Drawing.Point(500, 500)
        Label494.Name = "Label494"
        Label494.Size = New System.Drawing.Size(51, 13)
        Label494.TabIndex = 655
        Label494.Text = "Label494"
        '
        'Label495
        '
        Label495.AutoSize = True
        Label495.Location = New System.Drawing.Point(500, 500)
        Label495.Name = "Label495"
        Label495.Size = New System.Drawing.Size(51, 13)
        Label495.TabIndex = 656
        Label495.Text = "Label495"
        '
        'Label496
        '
        Label496.AutoSize = True
        Label496.Location = New System.Drawing.Point(500, 500)
        Label496.Name = "Label496"
        Label496.Size = New System.Drawing.Size(51, 13)
        Label496.TabIndex = 657
        Label496.Text = "Label496"
        '
        'Label497
        '
        Label497.AutoSize = True
        Label497.Location = New System.Drawing.Point(500, 500)
        Label497.Name = "Label497"
        Label497.Size = New System.Drawing.Size(51, 13)
        Label497.TabIndex = 658
        Label497.Text = "Label497"
        '
        'Label498
        '
        Label498.AutoSize = True
        Label498.Location = New System.Drawing.Point(500, 500)
        Label498.Name = "Label498"
        Label498.Size = New System.Drawing.Size(51, 13)
        Label498.TabIndex = 659
        Label498.Text = "Label498"
        '
        'Label499
        '
        Label499.AutoSize = True
        Label499.Location = New System.Drawing.Point(500, 500)
        Label499.Name = "Label499"
        Label499.Size = New System.Drawing.Size(51, 13)
        Label499.TabIndex = 660
        Label499.Text = "Label499"
        '
        'Label500
        '
        Label500.AutoSize = True
        Label500.Location = New System.Drawing.Point(500, 500)
        Label500.Name = "Label500"
        Label500.Size = New System.Drawing.Size(51, 13)
        Label500.TabIndex = 661
        Label500.Text = "Label500"
        '
        'Label501
        '
        Label501.AutoSize = True
        Label501.Location = New System.Drawing.Point(500, 500)
        Label501.Name = "Label501"
        Label501.Size = New System.Drawing.Size(51, 13)
        Label501.TabIndex = 662
        Label501.Text = "Label501"
        '
        'Label502
        '
        Label502.AutoSize = True
        Label502.Location = New System.Drawing.Point(500, 500)
        Label502.Name = "Label502"
        Label502.Size = New System.Drawing.Size(51, 13)
        Label502.TabIndex = 663
        Label502.Text = "Label502"
        '
        'Label503
        '
        Label503.AutoSize = True
        Label503.Location = New System.Drawing.Point(500, 500)
        Label503.Name = "Label503"
        Label503.Size = New System.Drawing.Size(51, 13)
        Label503.TabIndex = 664
        Label503.Text = "Label503"
        '
        'Label504
        '
        Label504.AutoSize = True
        Label504.Location = New System.Drawing.Point(500, 500)
        Label504.Name = "Label504"
        Label504.Size = New System.Drawing.Size(51, 13)
        Label504.TabIndex = 665
        Label504.Text = "Label504"
        '
        'Label505
        '
        Label505.AutoSize = True
        Label505.Location = New System.Drawing.Point(500, 500)
        Label505.Name = "Label505"
        Label505.Size = New System.Drawing.Size(51, 13)
        Label505.TabIndex = 666
        Label505.Text = "Label505"
        '
        'Label506
        '
        Label506.AutoSize = True
        Label506.Location = New System.Drawing.Point(500, 500)
        Label506.Name = "Label506"
        Label506.Size = New System.Drawing.Size(51, 13)
        Label506.TabIndex = 667
        Label506.Text = "Label506"
        '
        'Label507
        '
        Label507.AutoSize = True
        Label507.Location = New System.Drawing.Point(500, 500)
        Label507.Name = "Label507"
        Label507.Size = New System.Drawing.Size(51, 13)
        Label507.TabIndex = 668
        Label507.Text = "Label507"
        '
        'Label508
        '
        Label508.AutoSize = True
        Label508.Location = New System.Drawing.Point(500, 500)
        Label508.Name = "Label508"
        Label508.Size = New System.Drawing.Size(51, 13)
        Label508.TabIndex = 669
        Label508.Text = "Label508"
        '
        'Label509
        '
        Label509.AutoSize = True
        Label509.Location = New System.Drawing.Point(500, 500)
        Label509.Name = "Label509"
        Label509.Size = New System.Drawing.Size(51, 13)
        Label509.TabIndex = 670
        Label509.Text = "Label509"
        '
        'Label510
        '
        Label510.AutoSize = True
        Label510.Location = New System.Drawing.Point(500, 500)
        Label510.Name = "Label510"
        Label510.Size = New System.Drawing.Size(51, 13)
        Label510.TabIndex = 671
        Label510.Text = "Label510"
        '
        'Label511
        '
        Label511.AutoSize = True
        Label511.Location = New System.Drawing.Point(500, 500)
        Label511.Name = "Label511"
        Label511.Size = New System.Drawing.Size(51, 13)
        Label511.TabIndex = 672
        Label511.Text = "Label511"
        '
        'Label512
        '
        Label512.AutoSize = True
        Label512.Location = New System.Drawing.Point(500, 500)
        Label512.Name = "Label512"
        Label512.Size = New System.Drawing.Size(51, 13)
        Label512.TabIndex = 673
        Label512.Text = "Label512"
        '
        'Label513
        '
        Label513.AutoSize = True
        Label513.Location = New System.Drawing.Point(500, 500)
        Label513.Name = "Label513"
        Label513.Size = New System.Drawing.Size(51, 13)
        Label513.TabIndex = 674
        Label513.Text = "Label513"
        '
        'Label514
        '
        Label514.AutoSize = True
        Label514.Location = New System.Drawing.Point(500, 500)
        Label514.Name = "Label514"
        Label514.Size = New System.Drawing.Size(51, 13)
        Label514.TabIndex = 675
        Label514.Text = "Label514"
        '
        'Label515
        '
        Label515.AutoSize = True
        Label515.Location = New System.Drawing.Point(500, 500)
        Label515.Name = "Label515"
        Label515.Size = New System.Drawing.Size(51, 13)
        Label515.TabIndex = 676
        Label515.Text = "Label515"
        '
        'Viewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1079, 656)
        Me.Controls.Add(Me.Label515)
        Me.Controls.Add(Me.Label514)
        Me.Controls.Add(Me.Label513)
        Me.Controls.Add(Me.Label512)
        Me.Controls.Add(Me.Label511)
        Me.Controls.Add(Me.Label510)
        Me.Controls.Add(Me.Label509)
        Me.Controls.Add(Me.Label508)
        Me.Controls.Add(Me.Label507)
        Me.Controls.Add(Me.Label506)
        Me.Controls.Add(Me.Label505)
        Me.Controls.Add(Me.Label504)
        Me.Controls.Add(Me.Label503)
        Me.Controls.Add(Me.Label502)
        Me.Controls.Add(Me.Label501)
        Me.Controls.Add(Me.Label500)
        Me.Controls.Add(Me.Label499)
        Me.Controls.Add(Me.Label498)
        Me.Controls.Add(Me.Label497)
        Me.Controls.Add(Me.Label496)
        Me.Controls.Add(Me.Label495)
        Me.Controls.Add(Me.Label494)
        Me.Controls.Add(Me.Label493)
        Me.Controls.Add(Me.Label492)
        Me.Controls.Add(Me.Label491)
        Me.Controls.Add(Me.Label490)
        Me.Controls.Add(Me.Label489)
        Me.Controls.Add(Me.Label488)
        Me.Controls.Add(Me.Label487)
        Me.Controls.Add(Me.Label486)
        Me.Controls.Add(Me.Label485)
        Me.Controls.Add(Me.Label484)
        Me.Controls.Add(Me.Label483)
        Me.Controls.Add(Me.Label482)
        Me.Controls.Add(Me.Label481)
        Me.Controls.Add(Me.Label480)
        Me.Controls.Add(Me.Label479)
        Me.Controls.Add(Me.Label478)
        Me.Controls.Add(Me.Label477)
        Me.Controls.Add(Me.Label476)
        Me.Controls.Add(Me.Label475)
        Me.Controls.Add(Me.Label474)
        Me.Controls.Add(Me.Label473)
        Me.Controls.Add(Me.Label472)
        Me.Controls.Add(Me.Label471)
        Me.Controls.Add(Me.Label470)
        Me.Controls.Add(Me.Label469)
        Me.Controls.Add(Me.Label468)
        Me.Controls.Add(Me.Label467)
        Me.Controls.Add(Me.Label466)
        Me.Controls.Add(Me.Label465)
        Me.Controls.Add(Me.Label464)
        Me.Controls.Add(Me.Label463)
        Me.Controls.Add(Me.Label462)
        Me.Controls.Add(Me.Label461)
        Me.Controls.Add(Me.Label460)
        Me.Controls.Add(Me.Label459)
        Me.Controls.Add(Me.Label458)
        Me.Controls.Add(Me.Label457)
        Me.Controls.Add(Me.Label456)
        Me.Controls.Add(Me.Label455)
        Me.Controls.Add(Me.Label454)
        Me.Controls.Add(Me.Label453)
        Me.Controls.Add(Me.Label452)
        Me.Controls.Add(Me.Label451)
        Me.Controls.Add(Me.Label450)
        Me.Controls.Add(Me.Label449)
        Me.Controls.Add(Me.Label448)
        Me.Controls.Add(Me.Label447)
        Me.Controls.Add(Me.Label446)
        Me.Controls.Add(Me.Label445)
        Me.Controls.Add(Me.Label444)
        Me.Controls.Add(Me.Label443)
        Me.Controls.Add(Me.Label442)
        Me.Controls.Add(Me.Label441)
        Me.Controls.Add(Me.Label440)
        Me.Controls.Add(Me.Label439)
        Me.Controls.Add(Me.Label438)
        Me.Controls.Add(Me.Label437)
        Me.Controls.Add(Me.Label436)
        Me.Controls.Add(Me.Label435)
        Me.Controls.Add(Me.Label434)
        Me.Controls.Add(Me.Label433)
        Me.Controls.Add(Me.Label432)
        Me.Controls.Add(Me.Label431)
        Me.Controls.Add(Me.Label430)
        Me.Controls.Add(Me.Label429)
        Me.Controls.Add(Me.Label428)
        Me.Controls.Add(Me.Label427)
        Me.Controls.Add(Me.Label426)
        Me.Controls.Add(Me.Label425)
        Me.Controls.Add(Me.Label424)
        Me.Controls.Add(Me.Label423)
        Me.Controls.Add(Me.Label422)
        Me.Controls.Add(Me.Label421)
        Me.Controls.Add(Me.Label420)
        Me.Controls.Add(Me.Label419)
        Me.Controls.Add(Me.Label418)
        Me.Controls.Add(Me.Label417)
        Me.Controls.Add(Me.Label416)
        Me.Controls.Add(Me.Label415)
        Me.Controls.Add(Me.Label414)
        Me.Controls.Add(Me.Label413)
        Me.Controls.Add(Me.Label412)
        Me.Controls.Add(Me.Label411)
        Me.Controls.Add(Me.Label410)
        Me.Controls.Add(Me.Label409)
        Me.Controls.Add(Me.Label408)
        Me.Controls.Add(Me.Label407)
        Me.Controls.Add(Me.Label406)
        Me.Controls.Add(Me.Label405)
        Me.Controls.Add(Me.Label404)
        Me.Controls.Add(Me.Label403)
        Me.Controls.Add(Me.Label402)
        Me.Controls.Add(Me.Label401)
        Me.Controls.Add(Me.Label400)
        Me.Controls.Add(Me.Label399)
        Me.Controls.Add(Me.Label398)
        Me.Controls.Add(Me.Label397)
        Me.Controls.Add(Me.Label396)
        Me.Controls.Add(Me.Label395)
        Me.Controls.Add(Me.Label394)
        Me.Controls.Add(Me.Label393)
        Me.Controls.Add(Me.Label392)
        Me.Controls.Add(Me.Label391)
        Me.Controls.Add(Me.Label390)
        Me.Controls.Add(Me.Label389)
        Me.Controls.Add(Me.Label388)
        Me.Controls.Add(Me.Label387)
        Me.Controls.Add(Me.Label386)
        Me.Controls.Add(Me.Label385)
        Me.Controls.Add(Me.Label384)
        Me.Controls.Add(Me.Label383)
        Me.Controls.Add(Me.Label382)
        Me.Controls.Add(Me.Label381)
        Me.Controls.Add(Me.Label380)
        Me.Controls.Add(Me.Label379)
        Me.Controls.Add(Me.Label378)
        Me.Controls.Add(Me.Label377)
        Me.Controls.Add(Me.Label376)
        Me.Controls.Add(Me.Label375)
        Me.Controls.Add(Me.Label374)
        Me.Controls.Add(Me.Label373)
        Me.Controls.Add(Me.Label372)
        Me.Controls.Add(Me.Label371)
        Me.Controls.Add(Me.Label370)
        Me.Controls.Add(Me.Label369)
        Me.Controls.Add(Me.Label368)
        Me.Controls.Add(Me.Label367)
        Me.Controls.Add(Me.Label366)
        Me.Controls.Add(Me.Label365)
        Me.Controls.Add(Me.Label364)
        Me.Controls.Add(Me.Label363)
        Me.Controls.Add(Me.Label362)
        Me.Controls.Add(Me.Label361)
        Me.Controls.Add(Me.Label360)
        Me.Controls.Add(Me.Label359)
        Me.Controls.Add(Me.Label358)
        Me.Controls.Add(Me.Label357)
        Me.Controls.Add(Me.Label356)
        Me.Controls.Add(Me.Label355)
        Me.Controls.Add(Me.Label354)
        Me.Controls.Add(Me.Label353)
        Me.Controls.Add(Me.Label352)
        Me.Controls.Add(Me.Label351)
        Me.Controls.Add(Me.Label350)
        Me.Controls.Add(Me.Label349)
        Me.Controls.Add(Me.Label348)
        Me.Controls.Add(Me.Label347)
        Me.Controls.Add(Me.Label346)
        Me.Controls.Add(Me.Label345)
        Me.Controls.Add(Me.Label344)
        Me.Controls.Add(Me.Label343)
        Me.Controls.Add(Me.Label342)
        Me.Controls.Add(Me.Label341)
        Me.Controls.Add(Me.Label340)
        Me.Controls.Add(Me.Label339)
        Me.Controls.Add(Me.Label338)
        Me.Controls.Add(Me.Label337)
        Me.Controls.Add(Me.Label336)
        Me.Controls.Add(Me.Label335)
        Me.Controls.Add(Me.Label334)
        Me.Controls.Add(Me.Label333)
        Me.Controls.Add(Me.Label332)
        Me.Controls.Add(Me.Label331)
        Me.Controls.Add(Me.Label330)
        Me.Controls.Add(Me.Label329)
        Me.Controls.Add(Me.Label328)
        Me.Controls.Add(Me.Label327)
        Me.Controls.Add(Me.Label326)
        Me.Controls.Add(Me.Label325)
        Me.Controls.Add(Me.Label324)
        Me.Controls.Add(Me.Label323)
        Me.Controls.Add(Me.Label322)
        Me.Controls.Add(Me.Label321)
        Me.Controls.Add(Me.Label320)
        Me.Controls.Add(Me.Label319)
        Me.Controls.Add(Me.Label318)
        Me.Controls.Add(Me.Label317)
        Me.Controls.Add(Me.Label316)
        Me.Controls.Add(Me.Label315)
        Me.Controls.Add(Me.Label314)
        Me.Controls.Add(Me.Label313)
        Me.Controls.Add(Me.Label312)
        Me.Controls.Add(Me.Label311)
        Me.Controls.Add(Me.Label310)
        Me.Controls.Add(Me.Label309)
        Me.Controls.Add(Me.Label308)
        Me.Controls.Add(Me.Label307)
        Me.Controls.Add(Me.Label306)
        Me.Controls.Add(Me.Label305)
        Me.Controls.Add(Me.Label304)
        Me.Controls.Add(Me.Label303)
        Me.Controls.Add(Me.Label302)
        Me.Controls.Add(Me.Label301)
        Me.Controls.Add(Me.Label300)
        Me.Controls.Add(Me.Label299)
        Me.Controls.Add(Me.Label298)
        Me.Controls.Add(Me.Label297)
        Me.Controls.Add(Me.Label296)
        Me.Controls.Add(Me.Label295)
        Me.Controls.Add(Me.Label294)
        Me.Controls.Add(Me.Label293)
        Me.Controls.Add(Me.Label292)
        Me.Controls.Add(Me.Label291)
        Me.Controls.Add(Me.Label290)
        Me.Controls.Add(Me.Label289)
        Me.Controls.Add(Me.Label288)
        Me.Controls.Add(Me.Label287)
        Me.Controls.Add(Me.Label286)
        Me.Controls.Add(Me.Label285)
        Me.Controls.Add(Me.Label284)
        Me.Controls.Add(Me.Label283)
        Me.Controls.Add(Me.Label282)
        Me.Controls.Add(Me.Label281)
        Me.Controls.Add(Me.Label280)
        Me.Controls.Add(Me.Label279)
        Me.Controls.Add(Me.Label278)
        Me.Controls.Add(Me.Label277)
        Me.Controls.Add(Me.Label276)
        Me.Controls.Add(Me.Label275)
        Me.Controls.Add(Me.Label274)
        Me.Controls.Add(Me.Label273)
        Me.Controls.Add(Me.Label272)
        Me.Controls.Add(Me.Label271)
        Me.Controls.Add(Me.Label270)
        Me.Controls.Add(Me.Label269)
        Me.Controls.Add(Me.Label268)
        Me.Controls.Add(Me.Label267)
        Me.Controls.Add(Me.Label266)
        Me.Controls.Add(Me.Label265)
        Me.Controls.Add(Me.Label264)
        Me.Controls.Add(Me.Label263)
        Me.Controls.Add(Me.Label262)
        Me.Controls.Add(Me.Label261)
        Me.Controls.Add(Me.Label260)
        Me.Controls.Add(Me.Label259)
        Me.Controls.Add(Me.Label258)
        Me.Controls.Add(Me.Label257)
        Me.Controls.Add(Me.Label256)
        Me.Controls.Add(Me.Label255)
        Me.Controls.Add(Me.Label254)
        Me.Controls.Add(Me.Label253)
        Me.Controls.Add(Me.Label252)
        Me.Controls.Add(Me.Label251)
        Me.Controls.Add(Me.Label250)
        Me.Controls.Add(Me.Label249)
        Me.Controls.Add(Me.Label248)
        Me.Controls.Add(Me.Label247)
        Me.Controls.Add(Me.Label246)
        Me.Controls.Add(Me.Label245)
        Me.Controls.Add(Me.Label244)
        Me.Controls.Add(Me.Label243)
        Me.Controls.Add(Me.Label242)
        Me.Controls.Add(Me.Label241)
        Me.Controls.Add(Me.Label240)
        Me.Controls.Add(Me.Label239)
        Me.Controls.Add(Me.Label238)
        Me.Controls.Add(Me.Label237)
        Me.Controls.Add(Me.Label236)
        Me.Controls.Add(Me.Label235)
        Me.Controls.Add(Me.Label234)
        Me.Controls.Add(Me.Label233)
        Me.Controls.Add(Me.Label232)
        Me.Controls.Add(Me.Label231)
        Me.Controls.Add(Me.Label230)
        Me.Controls.Add(Me.Label229)
        Me.Controls.Add(Me.Label228)
        Me.Controls.Add(Me.Label227)
        Me.Controls.Add(Me.Label226)
        Me.Controls.Add(Me.Label225)
        Me.Controls.Add(Me.Label224)
        Me.Controls.Add(Me.Label1224)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label223)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Label221)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.Label219)
        Me.Controls.Add(Me.Label218)
        Me.Controls.Add(Me.Label217)
        Me.Controls.Add(Me.Label216)
        Me.Controls.Add(Me.Label215)
        Me.Controls.Add(Me.Label214)
        Me.Controls.Add(Me.Label213)
        Me.Controls.Add(Me.Label212)
        Me.Controls.Add(Me.Label211)
        Me.Controls.Add(Me.Label210)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Label209)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Label208)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Label207)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Label206)
        Me.Controls.Add(Me.Label205)
        Me.Controls.Add(Me.Label204)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label203)
        Me.Controls.Add(Me.Label202)
        Me.Controls.Add(Me.Label201)
        Me.Controls.Add(Me.Label200)
        Me.Controls.Add(Me.Label199)
        Me.Controls.Add(Me.Label198)
        Me.Controls.Add(Me.Label197)
        Me.Controls.Add(Me.Label196)
        Me.Controls.Add(Me.Label195)
        Me.Controls.Add(Me.Label194)
        Me.Controls.Add(Me.Label193)
        Me.Controls.Add(Me.Label192)
        Me.Controls.Add(Me.Label191)
        Me.Controls.Add(Me.Label190)
        Me.Controls.Add(Me.Label189)
        Me.Controls.Add(Me.Label188)

    End Sub

End Class
