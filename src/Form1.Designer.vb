Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Depthp = New System.Windows.Forms.TextBox()
        Me.Periodp = New System.Windows.Forms.TextBox()
        Me.Tproto = New System.Windows.Forms.Label()
        Me.Channelp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Wheightp = New System.Windows.Forms.TextBox()
        Me.HeghtP = New System.Windows.Forms.Label()
        Me.Node2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Node1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timestepp = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SlopeL = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Node4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Node3 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.NumberS = New System.Windows.Forms.TextBox()
        Me.SpectrmNum = New System.Windows.Forms.Label()
        Me.Nodefr2 = New System.Windows.Forms.TextBox()
        Me.Zone2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Zone1 = New System.Windows.Forms.Label()
        Me.Nodefr1 = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Disp = New System.Windows.Forms.TextBox()
        Me.Depth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.WH = New System.Windows.Forms.Label()
        Me.Tmodel = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Wheight = New System.Windows.Forms.TextBox()
        Me.Tstep = New System.Windows.Forms.TextBox()
        Me.Period = New System.Windows.Forms.TextBox()
        Me.WaveL = New System.Windows.Forms.TextBox()
        Me.Wlength = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Guage1 = New System.Windows.Forms.TextBox()
        Me.Guage4 = New System.Windows.Forms.TextBox()
        Me.Guage2 = New System.Windows.Forms.TextBox()
        Me.Guage3 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Reflection = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Transmission = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RatioG = New System.Windows.Forms.TextBox()
        Me.T13P = New System.Windows.Forms.Label()
        Me.H13P = New System.Windows.Forms.Label()
        Me.T13M = New System.Windows.Forms.Label()
        Me.H13M = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EffT = New System.Windows.Forms.Label()
        Me.EffL = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DetphToLength = New System.Windows.Forms.Label()
        Me.DtoL = New System.Windows.Forms.TextBox()
        Me.MinTp = New System.Windows.Forms.Label()
        Me.MinP = New System.Windows.Forms.TextBox()
        Me.MaxP = New System.Windows.Forms.TextBox()
        Me.MaxTp = New System.Windows.Forms.Label()
        Me.MaxPeriod = New System.Windows.Forms.TextBox()
        Me.MaxT = New System.Windows.Forms.Label()
        Me.MinPeriod = New System.Windows.Forms.TextBox()
        Me.MinT = New System.Windows.Forms.Label()
        Me.L13M = New System.Windows.Forms.Label()
        Me.ShowV = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ShowP = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft JhengHei UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label1.Location = New System.Drawing.Point(429, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(408, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "2維斷面消波數值水槽    王大同  2022/07/05"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(197, 408)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(182, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "原型造波水深(m)dp="
        '
        'Depthp
        '
        Me.Depthp.BackColor = System.Drawing.SystemColors.Info
        Me.Depthp.Location = New System.Drawing.Point(388, 401)
        Me.Depthp.Name = "Depthp"
        Me.Depthp.Size = New System.Drawing.Size(44, 30)
        Me.Depthp.TabIndex = 6
        '
        'Periodp
        '
        Me.Periodp.BackColor = System.Drawing.SystemColors.Info
        Me.Periodp.Location = New System.Drawing.Point(650, 442)
        Me.Periodp.Name = "Periodp"
        Me.Periodp.Size = New System.Drawing.Size(56, 30)
        Me.Periodp.TabIndex = 8
        '
        'Tproto
        '
        Me.Tproto.AutoSize = True
        Me.Tproto.Location = New System.Drawing.Point(477, 446)
        Me.Tproto.Name = "Tproto"
        Me.Tproto.Size = New System.Drawing.Size(182, 23)
        Me.Tproto.TabIndex = 7
        Me.Tproto.Text = "原型造波週期(秒)TP="
        '
        'Channelp
        '
        Me.Channelp.BackColor = System.Drawing.SystemColors.Info
        Me.Channelp.Location = New System.Drawing.Point(389, 438)
        Me.Channelp.Name = "Channelp"
        Me.Channelp.Size = New System.Drawing.Size(43, 30)
        Me.Channelp.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(225, 444)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(157, 23)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "水槽總長(m)xlsp="
        '
        'Wheightp
        '
        Me.Wheightp.BackColor = System.Drawing.SystemColors.Info
        Me.Wheightp.Location = New System.Drawing.Point(650, 402)
        Me.Wheightp.Name = "Wheightp"
        Me.Wheightp.Size = New System.Drawing.Size(58, 30)
        Me.Wheightp.TabIndex = 10
        '
        'HeghtP
        '
        Me.HeghtP.AutoSize = True
        Me.HeghtP.Location = New System.Drawing.Point(459, 409)
        Me.HeghtP.Name = "HeghtP"
        Me.HeghtP.Size = New System.Drawing.Size(185, 23)
        Me.HeghtP.TabIndex = 9
        Me.HeghtP.Text = "原型造波波高(m)Hp="
        '
        'Node2
        '
        Me.Node2.BackColor = System.Drawing.SystemColors.Info
        Me.Node2.Location = New System.Drawing.Point(905, 439)
        Me.Node2.Name = "Node2"
        Me.Node2.Size = New System.Drawing.Size(49, 30)
        Me.Node2.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(728, 443)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(170, 23)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "自由水面節點數n2="
        '
        'Node1
        '
        Me.Node1.BackColor = System.Drawing.SystemColors.Info
        Me.Node1.Location = New System.Drawing.Point(905, 402)
        Me.Node1.Name = "Node1"
        Me.Node1.Size = New System.Drawing.Size(49, 30)
        Me.Node1.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(747, 409)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 23)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "造波板節點數n1="
        '
        'Timestepp
        '
        Me.Timestepp.BackColor = System.Drawing.SystemColors.Info
        Me.Timestepp.Location = New System.Drawing.Point(651, 478)
        Me.Timestepp.Name = "Timestepp"
        Me.Timestepp.Size = New System.Drawing.Size(55, 30)
        Me.Timestepp.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(458, 477)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(197, 23)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "原型造波時間間隔(秒)="
        '
        'SlopeL
        '
        Me.SlopeL.BackColor = System.Drawing.SystemColors.Info
        Me.SlopeL.Location = New System.Drawing.Point(389, 473)
        Me.SlopeL.Name = "SlopeL"
        Me.SlopeL.Size = New System.Drawing.Size(43, 30)
        Me.SlopeL.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(188, 477)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "斜坡水平長(m)slopep="
        '
        'Node4
        '
        Me.Node4.BackColor = System.Drawing.SystemColors.Info
        Me.Node4.Location = New System.Drawing.Point(905, 512)
        Me.Node4.Name = "Node4"
        Me.Node4.Size = New System.Drawing.Size(49, 30)
        Me.Node4.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(764, 519)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(134, 23)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "底面節點數n4="
        '
        'Node3
        '
        Me.Node3.BackColor = System.Drawing.SystemColors.Info
        Me.Node3.Location = New System.Drawing.Point(905, 475)
        Me.Node3.Name = "Node3"
        Me.Node3.Size = New System.Drawing.Size(49, 30)
        Me.Node3.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(716, 482)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(182, 23)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "斜坡(岸壁)篩點數n3="
        '
        'NumberS
        '
        Me.NumberS.BackColor = System.Drawing.SystemColors.Info
        Me.NumberS.Location = New System.Drawing.Point(643, 601)
        Me.NumberS.Name = "NumberS"
        Me.NumberS.Size = New System.Drawing.Size(63, 30)
        Me.NumberS.TabIndex = 30
        Me.NumberS.Visible = False
        '
        'SpectrmNum
        '
        Me.SpectrmNum.AutoSize = True
        Me.SpectrmNum.Location = New System.Drawing.Point(500, 589)
        Me.SpectrmNum.Name = "SpectrmNum"
        Me.SpectrmNum.Size = New System.Drawing.Size(137, 46)
        Me.SpectrmNum.TabIndex = 29
        Me.SpectrmNum.Text = "波潽成份波數" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nspec=(<1024)"
        Me.SpectrmNum.Visible = False
        '
        'Nodefr2
        '
        Me.Nodefr2.BackColor = System.Drawing.SystemColors.Info
        Me.Nodefr2.Location = New System.Drawing.Point(388, 635)
        Me.Nodefr2.Name = "Nodefr2"
        Me.Nodefr2.Size = New System.Drawing.Size(44, 30)
        Me.Nodefr2.TabIndex = 28
        '
        'Zone2
        '
        Me.Zone2.AutoSize = True
        Me.Zone2.Location = New System.Drawing.Point(219, 638)
        Me.Zone2.Name = "Zone2"
        Me.Zone2.Size = New System.Drawing.Size(167, 23)
        Me.Zone2.TabIndex = 27
        Me.Zone2.Text = "消能定值段節點數="
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(280, 595)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 23)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "消能係數μ="
        '
        'Zone1
        '
        Me.Zone1.AutoSize = True
        Me.Zone1.Location = New System.Drawing.Point(216, 674)
        Me.Zone1.Name = "Zone1"
        Me.Zone1.Size = New System.Drawing.Size(167, 23)
        Me.Zone1.TabIndex = 34
        Me.Zone1.Text = "消能漸變段節點數="
        '
        'Nodefr1
        '
        Me.Nodefr1.BackColor = System.Drawing.SystemColors.Info
        Me.Nodefr1.Location = New System.Drawing.Point(388, 671)
        Me.Nodefr1.Name = "Nodefr1"
        Me.Nodefr1.Size = New System.Drawing.Size(44, 30)
        Me.Nodefr1.TabIndex = 35
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(14, 24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1050, 300)
        Me.PictureBox2.TabIndex = 40
        Me.PictureBox2.TabStop = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.BackColor = System.Drawing.Color.SeaShell
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"Regular", "Soliton", "JONSWAP", "BM0", "BMS", "Stokes", "Hyperbolic"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(38, 408)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(131, 139)
        Me.CheckedListBox1.TabIndex = 41
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label21.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label21.Location = New System.Drawing.Point(12, 342)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(163, 23)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "1. 選定造波型式)按"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.Font = New System.Drawing.Font("Microsoft JhengHei UI", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button4.ForeColor = System.Drawing.Color.Red
        Me.Button4.Location = New System.Drawing.Point(1089, 187)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(117, 34)
        Me.Button4.TabIndex = 46
        Me.Button4.Text = "開始波勤"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Bisque
        Me.Button5.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button5.Location = New System.Drawing.Point(1089, 132)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(117, 34)
        Me.Button5.TabIndex = 47
        Me.Button5.Text = "重新輸入"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Disp
        '
        Me.Disp.BackColor = System.Drawing.SystemColors.Info
        Me.Disp.Location = New System.Drawing.Point(388, 595)
        Me.Disp.Name = "Disp"
        Me.Disp.Size = New System.Drawing.Size(44, 30)
        Me.Disp.TabIndex = 48
        '
        'Depth
        '
        Me.Depth.BackColor = System.Drawing.SystemColors.Window
        Me.Depth.Location = New System.Drawing.Point(1145, 371)
        Me.Depth.Name = "Depth"
        Me.Depth.Size = New System.Drawing.Size(64, 30)
        Me.Depth.TabIndex = 50
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1004, 374)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(135, 23)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "模型水深(m)d="
        '
        'WH
        '
        Me.WH.AutoSize = True
        Me.WH.Location = New System.Drawing.Point(1003, 416)
        Me.WH.Name = "WH"
        Me.WH.Size = New System.Drawing.Size(138, 23)
        Me.WH.TabIndex = 51
        Me.WH.Text = "模型波高(m)H="
        '
        'Tmodel
        '
        Me.Tmodel.AutoSize = True
        Me.Tmodel.Location = New System.Drawing.Point(996, 450)
        Me.Tmodel.Name = "Tmodel"
        Me.Tmodel.Size = New System.Drawing.Size(145, 23)
        Me.Tmodel.TabIndex = 52
        Me.Tmodel.Text = "模型週期(秒)TT="
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(998, 526)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(143, 23)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "造波間隔(秒)dt="
        '
        'Wheight
        '
        Me.Wheight.BackColor = System.Drawing.SystemColors.Window
        Me.Wheight.Location = New System.Drawing.Point(1144, 411)
        Me.Wheight.Name = "Wheight"
        Me.Wheight.Size = New System.Drawing.Size(64, 30)
        Me.Wheight.TabIndex = 55
        '
        'Tstep
        '
        Me.Tstep.BackColor = System.Drawing.SystemColors.Window
        Me.Tstep.Location = New System.Drawing.Point(1144, 523)
        Me.Tstep.Name = "Tstep"
        Me.Tstep.Size = New System.Drawing.Size(64, 30)
        Me.Tstep.TabIndex = 57
        '
        'Period
        '
        Me.Period.BackColor = System.Drawing.SystemColors.Window
        Me.Period.Location = New System.Drawing.Point(1144, 447)
        Me.Period.Name = "Period"
        Me.Period.Size = New System.Drawing.Size(64, 30)
        Me.Period.TabIndex = 56
        '
        'WaveL
        '
        Me.WaveL.BackColor = System.Drawing.SystemColors.Window
        Me.WaveL.Location = New System.Drawing.Point(1144, 487)
        Me.WaveL.Name = "WaveL"
        Me.WaveL.Size = New System.Drawing.Size(64, 30)
        Me.WaveL.TabIndex = 60
        '
        'Wlength
        '
        Me.Wlength.AutoSize = True
        Me.Wlength.Location = New System.Drawing.Point(1005, 490)
        Me.Wlength.Name = "Wlength"
        Me.Wlength.Size = New System.Drawing.Size(133, 23)
        Me.Wlength.TabIndex = 59
        Me.Wlength.Text = "模型波長(m)L="
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label27.Location = New System.Drawing.Point(1042, 345)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(118, 23)
        Me.Label27.TabIndex = 63
        Me.Label27.Text = "換算模型尺寸"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(732, 554)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(167, 23)
        Me.Label28.TabIndex = 73
        Me.Label28.Text = "入射波高計guage1:"
        Me.Label28.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(731, 659)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(167, 23)
        Me.Label29.TabIndex = 74
        Me.Label29.Text = "透過波高計guage4:"
        Me.Label29.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(713, 627)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(190, 23)
        Me.Label30.TabIndex = 76
        Me.Label30.Text = "反射率波高計guage3 :"
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(713, 590)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(185, 23)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "反射率波高計guage2:"
        Me.Label31.Visible = False
        '
        'Guage1
        '
        Me.Guage1.BackColor = System.Drawing.SystemColors.Info
        Me.Guage1.Location = New System.Drawing.Point(904, 552)
        Me.Guage1.Name = "Guage1"
        Me.Guage1.Size = New System.Drawing.Size(50, 30)
        Me.Guage1.TabIndex = 77
        Me.Guage1.Visible = False
        '
        'Guage4
        '
        Me.Guage4.BackColor = System.Drawing.SystemColors.Info
        Me.Guage4.Location = New System.Drawing.Point(904, 659)
        Me.Guage4.Name = "Guage4"
        Me.Guage4.Size = New System.Drawing.Size(49, 30)
        Me.Guage4.TabIndex = 78
        Me.Guage4.Visible = False
        '
        'Guage2
        '
        Me.Guage2.BackColor = System.Drawing.SystemColors.Info
        Me.Guage2.Location = New System.Drawing.Point(904, 588)
        Me.Guage2.Name = "Guage2"
        Me.Guage2.Size = New System.Drawing.Size(48, 30)
        Me.Guage2.TabIndex = 79
        Me.Guage2.Visible = False
        '
        'Guage3
        '
        Me.Guage3.BackColor = System.Drawing.SystemColors.Info
        Me.Guage3.Location = New System.Drawing.Point(906, 625)
        Me.Guage3.Name = "Guage3"
        Me.Guage3.Size = New System.Drawing.Size(47, 30)
        Me.Guage3.TabIndex = 80
        Me.Guage3.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(28, 638)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(95, 23)
        Me.Label32.TabIndex = 81
        Me.Label32.Text = "反射率Kr="
        Me.Label32.Visible = False
        '
        'Reflection
        '
        Me.Reflection.BackColor = System.Drawing.Color.PeachPuff
        Me.Reflection.Location = New System.Drawing.Point(131, 635)
        Me.Reflection.Name = "Reflection"
        Me.Reflection.Size = New System.Drawing.Size(62, 30)
        Me.Reflection.TabIndex = 82
        Me.Reflection.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(30, 684)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(95, 23)
        Me.Label33.TabIndex = 83
        Me.Label33.Text = "透過率Kt="
        Me.Label33.Visible = False
        '
        'Transmission
        '
        Me.Transmission.BackColor = System.Drawing.Color.PeachPuff
        Me.Transmission.Location = New System.Drawing.Point(133, 677)
        Me.Transmission.Name = "Transmission"
        Me.Transmission.Size = New System.Drawing.Size(62, 30)
        Me.Transmission.TabIndex = 84
        Me.Transmission.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.MistyRose
        Me.Button1.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button1.Location = New System.Drawing.Point(52, 368)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 34)
        Me.Button1.TabIndex = 85
        Me.Button1.Text = "選定波型"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(458, 645)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(185, 23)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "波形對水深放大比率="
        Me.Label4.Visible = False
        '
        'RatioG
        '
        Me.RatioG.BackColor = System.Drawing.SystemColors.Info
        Me.RatioG.Location = New System.Drawing.Point(649, 642)
        Me.RatioG.Name = "RatioG"
        Me.RatioG.Size = New System.Drawing.Size(57, 30)
        Me.RatioG.TabIndex = 89
        Me.RatioG.Visible = False
        '
        'T13P
        '
        Me.T13P.AutoSize = True
        Me.T13P.Location = New System.Drawing.Point(459, 442)
        Me.T13P.Name = "T13P"
        Me.T13P.Size = New System.Drawing.Size(190, 23)
        Me.T13P.TabIndex = 90
        Me.T13P.Text = "原型有義波週期T13p="
        Me.T13P.Visible = False
        '
        'H13P
        '
        Me.H13P.AutoSize = True
        Me.H13P.Location = New System.Drawing.Point(455, 409)
        Me.H13P.Name = "H13P"
        Me.H13P.Size = New System.Drawing.Size(194, 23)
        Me.H13P.TabIndex = 91
        Me.H13P.Text = "原型有義波波高H13p="
        Me.H13P.Visible = False
        '
        'T13M
        '
        Me.T13M.AutoSize = True
        Me.T13M.Location = New System.Drawing.Point(959, 454)
        Me.T13M.Name = "T13M"
        Me.T13M.Size = New System.Drawing.Size(179, 23)
        Me.T13M.TabIndex = 92
        Me.T13M.Text = "模型有義波週期T13="
        Me.T13M.Visible = False
        '
        'H13M
        '
        Me.H13M.AutoSize = True
        Me.H13M.Location = New System.Drawing.Point(958, 416)
        Me.H13M.Name = "H13M"
        Me.H13M.Size = New System.Drawing.Size(183, 23)
        Me.H13M.TabIndex = 93
        Me.H13M.Text = "模型有義波波高H13="
        Me.H13M.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(229, 345)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 23)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "2. 輸入水槽尺寸按"
        '
        'EffT
        '
        Me.EffT.AutoSize = True
        Me.EffT.Location = New System.Drawing.Point(973, 454)
        Me.EffT.Name = "EffT"
        Me.EffT.Size = New System.Drawing.Size(163, 23)
        Me.EffT.TabIndex = 95
        Me.EffT.Text = "模型有效週期Teff="
        Me.EffT.Visible = False
        '
        'EffL
        '
        Me.EffL.AutoSize = True
        Me.EffL.Location = New System.Drawing.Point(973, 494)
        Me.EffL.Name = "EffL"
        Me.EffL.Size = New System.Drawing.Size(162, 23)
        Me.EffL.TabIndex = 96
        Me.EffL.Text = "模型有效波長Leff="
        Me.EffL.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.PeachPuff
        Me.Button2.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button2.Location = New System.Drawing.Point(260, 367)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(98, 34)
        Me.Button2.TabIndex = 97
        Me.Button2.Text = "設定水槽"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Wheat
        Me.Button3.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button3.Location = New System.Drawing.Point(517, 368)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(105, 34)
        Me.Button3.TabIndex = 98
        Me.Button3.Text = "波浪設定"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(492, 345)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(157, 23)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "3. 輸入波浪條件按"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label14.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label14.Location = New System.Drawing.Point(747, 342)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(193, 23)
        Me.Label14.TabIndex = 100
        Me.Label14.Text = "4. 設定數值計算條件按"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.MistyRose
        Me.Button6.Font = New System.Drawing.Font("Microsoft JhengHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Button6.Location = New System.Drawing.Point(787, 368)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(111, 34)
        Me.Button6.TabIndex = 101
        Me.Button6.Text = "節點設定"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(1070, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(190, 92)
        Me.Label15.TabIndex = 102
        Me.Label15.Text = "黃色部分為預設值可於" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "各階段確定前合理調整" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "節點數及造波時間間隔" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再按確定"
        '
        'DetphToLength
        '
        Me.DetphToLength.AutoSize = True
        Me.DetphToLength.Location = New System.Drawing.Point(995, 565)
        Me.DetphToLength.Name = "DetphToLength"
        Me.DetphToLength.Size = New System.Drawing.Size(141, 23)
        Me.DetphToLength.TabIndex = 105
        Me.DetphToLength.Text = "水深波長比d/L="
        '
        'DtoL
        '
        Me.DtoL.Location = New System.Drawing.Point(1142, 563)
        Me.DtoL.Name = "DtoL"
        Me.DtoL.Size = New System.Drawing.Size(67, 30)
        Me.DtoL.TabIndex = 106
        '
        'MinTp
        '
        Me.MinTp.AutoSize = True
        Me.MinTp.Location = New System.Drawing.Point(438, 523)
        Me.MinTp.Name = "MinTp"
        Me.MinTp.Size = New System.Drawing.Size(212, 23)
        Me.MinTp.TabIndex = 107
        Me.MinTp.Text = "原型最小週期(秒)tminP="
        Me.MinTp.Visible = False
        '
        'MinP
        '
        Me.MinP.BackColor = System.Drawing.SystemColors.Info
        Me.MinP.Location = New System.Drawing.Point(651, 517)
        Me.MinP.Name = "MinP"
        Me.MinP.Size = New System.Drawing.Size(55, 30)
        Me.MinP.TabIndex = 108
        Me.MinP.Visible = False
        '
        'MaxP
        '
        Me.MaxP.BackColor = System.Drawing.SystemColors.Info
        Me.MaxP.Location = New System.Drawing.Point(651, 556)
        Me.MaxP.Name = "MaxP"
        Me.MaxP.Size = New System.Drawing.Size(55, 30)
        Me.MaxP.TabIndex = 110
        Me.MaxP.Visible = False
        '
        'MaxTp
        '
        Me.MaxTp.AutoSize = True
        Me.MaxTp.Location = New System.Drawing.Point(438, 559)
        Me.MaxTp.Name = "MaxTp"
        Me.MaxTp.Size = New System.Drawing.Size(215, 23)
        Me.MaxTp.TabIndex = 109
        Me.MaxTp.Text = "原型最大週期(秒)tmaxP="
        Me.MaxTp.Visible = False
        '
        'MaxPeriod
        '
        Me.MaxPeriod.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MaxPeriod.Location = New System.Drawing.Point(1142, 638)
        Me.MaxPeriod.Name = "MaxPeriod"
        Me.MaxPeriod.Size = New System.Drawing.Size(67, 30)
        Me.MaxPeriod.TabIndex = 114
        Me.MaxPeriod.Visible = False
        '
        'MaxT
        '
        Me.MaxT.AutoSize = True
        Me.MaxT.Location = New System.Drawing.Point(963, 641)
        Me.MaxT.Name = "MaxT"
        Me.MaxT.Size = New System.Drawing.Size(168, 23)
        Me.MaxT.TabIndex = 113
        Me.MaxT.Text = "最大週期(秒)tmax="
        Me.MaxT.Visible = False
        '
        'MinPeriod
        '
        Me.MinPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.MinPeriod.Location = New System.Drawing.Point(1144, 599)
        Me.MinPeriod.Name = "MinPeriod"
        Me.MinPeriod.Size = New System.Drawing.Size(65, 30)
        Me.MinPeriod.TabIndex = 112
        Me.MinPeriod.Visible = False
        '
        'MinT
        '
        Me.MinT.AutoSize = True
        Me.MinT.Location = New System.Drawing.Point(966, 602)
        Me.MinT.Name = "MinT"
        Me.MinT.Size = New System.Drawing.Size(165, 23)
        Me.MinT.TabIndex = 111
        Me.MinT.Text = "最小週期(秒)tmin="
        Me.MinT.Visible = False
        '
        'L13M
        '
        Me.L13M.AutoSize = True
        Me.L13M.Location = New System.Drawing.Point(961, 494)
        Me.L13M.Name = "L13M"
        Me.L13M.Size = New System.Drawing.Size(178, 23)
        Me.L13M.TabIndex = 115
        Me.L13M.Text = "模型有義波波長L13="
        Me.L13M.Visible = False
        '
        'ShowV
        '
        Me.ShowV.BackColor = System.Drawing.SystemColors.Info
        Me.ShowV.Location = New System.Drawing.Point(389, 512)
        Me.ShowV.Name = "ShowV"
        Me.ShowV.Size = New System.Drawing.Size(43, 30)
        Me.ShowV.TabIndex = 117
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(252, 519)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(127, 23)
        Me.Label18.TabIndex = 116
        Me.Label18.Text = "是否顯示流速 :"
        '
        'ShowP
        '
        Me.ShowP.BackColor = System.Drawing.SystemColors.Info
        Me.ShowP.Location = New System.Drawing.Point(390, 551)
        Me.ShowP.Name = "ShowP"
        Me.ShowP.Size = New System.Drawing.Size(42, 30)
        Me.ShowP.TabIndex = 119
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(252, 551)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 23)
        Me.Label19.TabIndex = 118
        Me.Label19.Text = "是否顯示運動 : "
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1290, 803)
        Me.Controls.Add(Me.ShowP)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.ShowV)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.L13M)
        Me.Controls.Add(Me.MaxPeriod)
        Me.Controls.Add(Me.MaxT)
        Me.Controls.Add(Me.MinPeriod)
        Me.Controls.Add(Me.MinT)
        Me.Controls.Add(Me.MaxP)
        Me.Controls.Add(Me.MaxTp)
        Me.Controls.Add(Me.MinP)
        Me.Controls.Add(Me.MinTp)
        Me.Controls.Add(Me.DtoL)
        Me.Controls.Add(Me.DetphToLength)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.EffL)
        Me.Controls.Add(Me.EffT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.H13M)
        Me.Controls.Add(Me.T13M)
        Me.Controls.Add(Me.H13P)
        Me.Controls.Add(Me.T13P)
        Me.Controls.Add(Me.RatioG)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Transmission)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Reflection)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Guage3)
        Me.Controls.Add(Me.Guage2)
        Me.Controls.Add(Me.Guage4)
        Me.Controls.Add(Me.Guage1)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.WaveL)
        Me.Controls.Add(Me.Wlength)
        Me.Controls.Add(Me.Tstep)
        Me.Controls.Add(Me.Period)
        Me.Controls.Add(Me.Wheight)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Tmodel)
        Me.Controls.Add(Me.WH)
        Me.Controls.Add(Me.Depth)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Disp)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Nodefr1)
        Me.Controls.Add(Me.Zone1)
        Me.Controls.Add(Me.NumberS)
        Me.Controls.Add(Me.SpectrmNum)
        Me.Controls.Add(Me.Nodefr2)
        Me.Controls.Add(Me.Zone2)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Node4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Node3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Node2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Node1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Timestepp)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.SlopeL)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Channelp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Wheightp)
        Me.Controls.Add(Me.HeghtP)
        Me.Controls.Add(Me.Periodp)
        Me.Controls.Add(Me.Tproto)
        Me.Controls.Add(Me.Depthp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
