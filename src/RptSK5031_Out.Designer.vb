Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class RptSK5031_Out
	Inherits ActiveReport

	Public Sub New()
	MyBase.New
	Me.InitializeReport
	End Sub

#Region "ActiveReports デザイナで生成されたコード"
       Private WithEvents GrpHead As DataDynamics.ActiveReports.GroupHeader = Nothing
       Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
       Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
       Private txtHead As DataDynamics.ActiveReports.TextBox
       Private lblDATE As DataDynamics.ActiveReports.Label
       Private Label1 As DataDynamics.ActiveReports.Label
       Private Label3 As DataDynamics.ActiveReports.Label
       Private Label4 As DataDynamics.ActiveReports.Label
       Private txtPGMID As DataDynamics.ActiveReports.TextBox
       Private txtVer As DataDynamics.ActiveReports.TextBox
       Private txtSEQ As DataDynamics.ActiveReports.TextBox
       Private txtPage As DataDynamics.ActiveReports.TextBox
       Private txtTotalPage As DataDynamics.ActiveReports.TextBox
       Private Label5 As DataDynamics.ActiveReports.Label
       Private Label6 As DataDynamics.ActiveReports.Label
       Private Line1 As DataDynamics.ActiveReports.Line
       Private lbl1 As DataDynamics.ActiveReports.Label
       Private lbl2 As DataDynamics.ActiveReports.Label
       Private lbl3 As DataDynamics.ActiveReports.Label
       Private lbl4 As DataDynamics.ActiveReports.Label
       Private lbl5 As DataDynamics.ActiveReports.Label
       Private lbl6 As DataDynamics.ActiveReports.Label
       Private lbl1Kara As DataDynamics.ActiveReports.Label
       Private lbl2Kara As DataDynamics.ActiveReports.Label
       Private lbl4Kara As DataDynamics.ActiveReports.Label
       Private lbl3Kara As DataDynamics.ActiveReports.Label
       Private lbl1From As DataDynamics.ActiveReports.Label
       Private lbl1To As DataDynamics.ActiveReports.Label
       Private lbl2From As DataDynamics.ActiveReports.Label
       Private lbl2To As DataDynamics.ActiveReports.Label
       Private lbl3From As DataDynamics.ActiveReports.Label
       Private lbl4From As DataDynamics.ActiveReports.Label
       Private lbl3To As DataDynamics.ActiveReports.Label
       Private lbl4To As DataDynamics.ActiveReports.Label
       Private lbl5Kara As DataDynamics.ActiveReports.Label
       Private lbl6Kara As DataDynamics.ActiveReports.Label
       Private lbl5From As DataDynamics.ActiveReports.Label
       Private lbl6From As DataDynamics.ActiveReports.Label
       Private lbl5To As DataDynamics.ActiveReports.Label
       Private lbl6To As DataDynamics.ActiveReports.Label
       Private lbl7 As DataDynamics.ActiveReports.Label
       Private lbl8 As DataDynamics.ActiveReports.Label
       Private lbl7Kara As DataDynamics.ActiveReports.Label
       Private lbl8Kara As DataDynamics.ActiveReports.Label
       Private lbl7From As DataDynamics.ActiveReports.Label
       Private lbl8From As DataDynamics.ActiveReports.Label
       Private lbl7To As DataDynamics.ActiveReports.Label
       Private lbl8To As DataDynamics.ActiveReports.Label
       Private lbl9 As DataDynamics.ActiveReports.Label
       Private lbl10 As DataDynamics.ActiveReports.Label
       Private lbl9Kara As DataDynamics.ActiveReports.Label
       Private lbl9From As DataDynamics.ActiveReports.Label
       Private lbl10From As DataDynamics.ActiveReports.Label
       Private lbl9To As DataDynamics.ActiveReports.Label
       Private lbl10To As DataDynamics.ActiveReports.Label
       Private lbl10Kara As DataDynamics.ActiveReports.Label
       Private LineHead As DataDynamics.ActiveReports.Line
       Private lbl12 As DataDynamics.ActiveReports.Label
       Private lbl11 As DataDynamics.ActiveReports.Label
       Private lbl13 As DataDynamics.ActiveReports.Label
       Private lblH1 As DataDynamics.ActiveReports.Label
       Private lblH2 As DataDynamics.ActiveReports.Label
       Private lblH4 As DataDynamics.ActiveReports.Label
       Private lblH5 As DataDynamics.ActiveReports.Label
       Private lblH3 As DataDynamics.ActiveReports.Label
       Private lblH6 As DataDynamics.ActiveReports.Label
       Private lblH7 As DataDynamics.ActiveReports.Label
       Private lblH8 As DataDynamics.ActiveReports.Label
       Private lblH9 As DataDynamics.ActiveReports.Label
       Private lblH10 As DataDynamics.ActiveReports.Label
       Private lblH11 As DataDynamics.ActiveReports.Label
       Private lblH12 As DataDynamics.ActiveReports.Label
       Private lblH13 As DataDynamics.ActiveReports.Label
       Private lblH14 As DataDynamics.ActiveReports.Label
       Private lblH15 As DataDynamics.ActiveReports.Label
       Private lblH16 As DataDynamics.ActiveReports.Label
       Private lblHMaker As DataDynamics.ActiveReports.Label
       Private lblMaker As DataDynamics.ActiveReports.Label
       Private lblMakerNM As DataDynamics.ActiveReports.Label
       Private lblHHinban As DataDynamics.ActiveReports.Label
       Private lblHinban As DataDynamics.ActiveReports.Label
       Private lblHINBANNM As DataDynamics.ActiveReports.Label
       Private lblDate_a As DataDynamics.ActiveReports.Label
       Private lblKubnNm As DataDynamics.ActiveReports.Label
       Private lblTenpoCD As DataDynamics.ActiveReports.Label
       Private lblTenpo As DataDynamics.ActiveReports.Label
       Private lblDENP As DataDynamics.ActiveReports.Label
       Private lblJAN As DataDynamics.ActiveReports.Label
       Private lblCOLOCD As DataDynamics.ActiveReports.Label
       Private lblCOLO As DataDynamics.ActiveReports.Label
       Private lblSIZECD As DataDynamics.ActiveReports.Label
       Private lblSize As DataDynamics.ActiveReports.Label
       Private lblS_KOSU As DataDynamics.ActiveReports.Label
       Private lblI_KOSU As DataDynamics.ActiveReports.Label
       Private lblU_KOSU As DataDynamics.ActiveReports.Label
       Private lblR_kosu As DataDynamics.ActiveReports.Label
       Private lblZ_KOSU As DataDynamics.ActiveReports.Label
       Private lblSUB As DataDynamics.ActiveReports.Label

	Public Sub InitializeReport()
           Me.LoadLayout(Me.GetType, "SK5031.RptSK5031_Out.rpx")
           Me.GrpHead = CType(Me.Sections("GrpHead"),DataDynamics.ActiveReports.GroupHeader)
           Me.Detail = CType(Me.Sections("Detail"),DataDynamics.ActiveReports.Detail)
           Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"),DataDynamics.ActiveReports.GroupFooter)
           Me.txtHead = CType(Me.GrpHead.Controls(0),DataDynamics.ActiveReports.TextBox)
           Me.lblDATE = CType(Me.GrpHead.Controls(1),DataDynamics.ActiveReports.Label)
           Me.Label1 = CType(Me.GrpHead.Controls(2),DataDynamics.ActiveReports.Label)
           Me.Label3 = CType(Me.GrpHead.Controls(3),DataDynamics.ActiveReports.Label)
           Me.Label4 = CType(Me.GrpHead.Controls(4),DataDynamics.ActiveReports.Label)
           Me.txtPGMID = CType(Me.GrpHead.Controls(5),DataDynamics.ActiveReports.TextBox)
           Me.txtVer = CType(Me.GrpHead.Controls(6),DataDynamics.ActiveReports.TextBox)
           Me.txtSEQ = CType(Me.GrpHead.Controls(7),DataDynamics.ActiveReports.TextBox)
           Me.txtPage = CType(Me.GrpHead.Controls(8),DataDynamics.ActiveReports.TextBox)
           Me.txtTotalPage = CType(Me.GrpHead.Controls(9),DataDynamics.ActiveReports.TextBox)
           Me.Label5 = CType(Me.GrpHead.Controls(10),DataDynamics.ActiveReports.Label)
           Me.Label6 = CType(Me.GrpHead.Controls(11),DataDynamics.ActiveReports.Label)
           Me.Line1 = CType(Me.GrpHead.Controls(12),DataDynamics.ActiveReports.Line)
           Me.lbl1 = CType(Me.GrpHead.Controls(13),DataDynamics.ActiveReports.Label)
           Me.lbl2 = CType(Me.GrpHead.Controls(14),DataDynamics.ActiveReports.Label)
           Me.lbl3 = CType(Me.GrpHead.Controls(15),DataDynamics.ActiveReports.Label)
           Me.lbl4 = CType(Me.GrpHead.Controls(16),DataDynamics.ActiveReports.Label)
           Me.lbl5 = CType(Me.GrpHead.Controls(17),DataDynamics.ActiveReports.Label)
           Me.lbl6 = CType(Me.GrpHead.Controls(18),DataDynamics.ActiveReports.Label)
           Me.lbl1Kara = CType(Me.GrpHead.Controls(19),DataDynamics.ActiveReports.Label)
           Me.lbl2Kara = CType(Me.GrpHead.Controls(20),DataDynamics.ActiveReports.Label)
           Me.lbl4Kara = CType(Me.GrpHead.Controls(21),DataDynamics.ActiveReports.Label)
           Me.lbl3Kara = CType(Me.GrpHead.Controls(22),DataDynamics.ActiveReports.Label)
           Me.lbl1From = CType(Me.GrpHead.Controls(23),DataDynamics.ActiveReports.Label)
           Me.lbl1To = CType(Me.GrpHead.Controls(24),DataDynamics.ActiveReports.Label)
           Me.lbl2From = CType(Me.GrpHead.Controls(25),DataDynamics.ActiveReports.Label)
           Me.lbl2To = CType(Me.GrpHead.Controls(26),DataDynamics.ActiveReports.Label)
           Me.lbl3From = CType(Me.GrpHead.Controls(27),DataDynamics.ActiveReports.Label)
           Me.lbl4From = CType(Me.GrpHead.Controls(28),DataDynamics.ActiveReports.Label)
           Me.lbl3To = CType(Me.GrpHead.Controls(29),DataDynamics.ActiveReports.Label)
           Me.lbl4To = CType(Me.GrpHead.Controls(30),DataDynamics.ActiveReports.Label)
           Me.lbl5Kara = CType(Me.GrpHead.Controls(31),DataDynamics.ActiveReports.Label)
           Me.lbl6Kara = CType(Me.GrpHead.Controls(32),DataDynamics.ActiveReports.Label)
           Me.lbl5From = CType(Me.GrpHead.Controls(33),DataDynamics.ActiveReports.Label)
           Me.lbl6From = CType(Me.GrpHead.Controls(34),DataDynamics.ActiveReports.Label)
           Me.lbl5To = CType(Me.GrpHead.Controls(35),DataDynamics.ActiveReports.Label)
           Me.lbl6To = CType(Me.GrpHead.Controls(36),DataDynamics.ActiveReports.Label)
           Me.lbl7 = CType(Me.GrpHead.Controls(37),DataDynamics.ActiveReports.Label)
           Me.lbl8 = CType(Me.GrpHead.Controls(38),DataDynamics.ActiveReports.Label)
           Me.lbl7Kara = CType(Me.GrpHead.Controls(39),DataDynamics.ActiveReports.Label)
           Me.lbl8Kara = CType(Me.GrpHead.Controls(40),DataDynamics.ActiveReports.Label)
           Me.lbl7From = CType(Me.GrpHead.Controls(41),DataDynamics.ActiveReports.Label)
           Me.lbl8From = CType(Me.GrpHead.Controls(42),DataDynamics.ActiveReports.Label)
           Me.lbl7To = CType(Me.GrpHead.Controls(43),DataDynamics.ActiveReports.Label)
           Me.lbl8To = CType(Me.GrpHead.Controls(44),DataDynamics.ActiveReports.Label)
           Me.lbl9 = CType(Me.GrpHead.Controls(45),DataDynamics.ActiveReports.Label)
           Me.lbl10 = CType(Me.GrpHead.Controls(46),DataDynamics.ActiveReports.Label)
           Me.lbl9Kara = CType(Me.GrpHead.Controls(47),DataDynamics.ActiveReports.Label)
           Me.lbl9From = CType(Me.GrpHead.Controls(48),DataDynamics.ActiveReports.Label)
           Me.lbl10From = CType(Me.GrpHead.Controls(49),DataDynamics.ActiveReports.Label)
           Me.lbl9To = CType(Me.GrpHead.Controls(50),DataDynamics.ActiveReports.Label)
           Me.lbl10To = CType(Me.GrpHead.Controls(51),DataDynamics.ActiveReports.Label)
           Me.lbl10Kara = CType(Me.GrpHead.Controls(52),DataDynamics.ActiveReports.Label)
           Me.LineHead = CType(Me.GrpHead.Controls(53),DataDynamics.ActiveReports.Line)
           Me.lbl12 = CType(Me.GrpHead.Controls(54),DataDynamics.ActiveReports.Label)
           Me.lbl11 = CType(Me.GrpHead.Controls(55),DataDynamics.ActiveReports.Label)
           Me.lbl13 = CType(Me.GrpHead.Controls(56),DataDynamics.ActiveReports.Label)
           Me.lblH1 = CType(Me.GrpHead.Controls(57),DataDynamics.ActiveReports.Label)
           Me.lblH2 = CType(Me.GrpHead.Controls(58),DataDynamics.ActiveReports.Label)
           Me.lblH4 = CType(Me.GrpHead.Controls(59),DataDynamics.ActiveReports.Label)
           Me.lblH5 = CType(Me.GrpHead.Controls(60),DataDynamics.ActiveReports.Label)
           Me.lblH3 = CType(Me.GrpHead.Controls(61),DataDynamics.ActiveReports.Label)
           Me.lblH6 = CType(Me.GrpHead.Controls(62),DataDynamics.ActiveReports.Label)
           Me.lblH7 = CType(Me.GrpHead.Controls(63),DataDynamics.ActiveReports.Label)
           Me.lblH8 = CType(Me.GrpHead.Controls(64),DataDynamics.ActiveReports.Label)
           Me.lblH9 = CType(Me.GrpHead.Controls(65),DataDynamics.ActiveReports.Label)
           Me.lblH10 = CType(Me.GrpHead.Controls(66),DataDynamics.ActiveReports.Label)
           Me.lblH11 = CType(Me.GrpHead.Controls(67),DataDynamics.ActiveReports.Label)
           Me.lblH12 = CType(Me.GrpHead.Controls(68),DataDynamics.ActiveReports.Label)
           Me.lblH13 = CType(Me.GrpHead.Controls(69),DataDynamics.ActiveReports.Label)
           Me.lblH14 = CType(Me.GrpHead.Controls(70),DataDynamics.ActiveReports.Label)
           Me.lblH15 = CType(Me.GrpHead.Controls(71),DataDynamics.ActiveReports.Label)
           Me.lblH16 = CType(Me.GrpHead.Controls(72),DataDynamics.ActiveReports.Label)
           Me.lblHMaker = CType(Me.GrpHead.Controls(73),DataDynamics.ActiveReports.Label)
           Me.lblMaker = CType(Me.GrpHead.Controls(74),DataDynamics.ActiveReports.Label)
           Me.lblMakerNM = CType(Me.GrpHead.Controls(75),DataDynamics.ActiveReports.Label)
           Me.lblHHinban = CType(Me.GrpHead.Controls(76),DataDynamics.ActiveReports.Label)
           Me.lblHinban = CType(Me.GrpHead.Controls(77),DataDynamics.ActiveReports.Label)
           Me.lblHINBANNM = CType(Me.GrpHead.Controls(78),DataDynamics.ActiveReports.Label)
           Me.lblDate_a = CType(Me.Detail.Controls(0),DataDynamics.ActiveReports.Label)
           Me.lblKubnNm = CType(Me.Detail.Controls(1),DataDynamics.ActiveReports.Label)
           Me.lblTenpoCD = CType(Me.Detail.Controls(2),DataDynamics.ActiveReports.Label)
           Me.lblTenpo = CType(Me.Detail.Controls(3),DataDynamics.ActiveReports.Label)
           Me.lblDENP = CType(Me.Detail.Controls(4),DataDynamics.ActiveReports.Label)
           Me.lblJAN = CType(Me.Detail.Controls(5),DataDynamics.ActiveReports.Label)
           Me.lblCOLOCD = CType(Me.Detail.Controls(6),DataDynamics.ActiveReports.Label)
           Me.lblCOLO = CType(Me.Detail.Controls(7),DataDynamics.ActiveReports.Label)
           Me.lblSIZECD = CType(Me.Detail.Controls(8),DataDynamics.ActiveReports.Label)
           Me.lblSize = CType(Me.Detail.Controls(9),DataDynamics.ActiveReports.Label)
           Me.lblS_KOSU = CType(Me.Detail.Controls(10),DataDynamics.ActiveReports.Label)
           Me.lblI_KOSU = CType(Me.Detail.Controls(11),DataDynamics.ActiveReports.Label)
           Me.lblU_KOSU = CType(Me.Detail.Controls(12),DataDynamics.ActiveReports.Label)
           Me.lblR_kosu = CType(Me.Detail.Controls(13),DataDynamics.ActiveReports.Label)
           Me.lblZ_KOSU = CType(Me.Detail.Controls(14),DataDynamics.ActiveReports.Label)
           Me.lblSUB = CType(Me.Detail.Controls(15),DataDynamics.ActiveReports.Label)
       End Sub
#End Region

   End Class
