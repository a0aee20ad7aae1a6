Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports DevComponents.Schedule
Imports DevComponents.Schedule.Model
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mapa_Trabalhos
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mapa_Trabalhos))
        Me.CalendarView1 = New DevComponents.DotNetBar.Schedule.CalendarView
        Me.AllDayGrowContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.AllDayShrinkContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.AllDayPanelContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.AllDayReset = New DevComponents.DotNetBar.ButtonItem
        Me.AppMarkerTentative = New DevComponents.DotNetBar.ButtonItem
        Me.TimeRulerPanelContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem5 = New DevComponents.DotNetBar.LabelItem
        Me.TimeDuration30 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem6 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem7 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem8 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem9 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem11 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem12 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem13 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem15 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem16 = New DevComponents.DotNetBar.ButtonItem
        Me.buttonItem22 = New DevComponents.DotNetBar.ButtonItem
        Me.AppMarkerOutOfOffice = New DevComponents.DotNetBar.ButtonItem
        Me.AppMarkerFree = New DevComponents.DotNetBar.ButtonItem
        Me.AppMarkerBusy = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatBlue = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatDefault = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem3 = New DevComponents.DotNetBar.LabelItem
        Me.AppDeleteContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatGreen = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatOrange = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatPurple = New DevComponents.DotNetBar.ButtonItem
        Me.AppMarkerDefault = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem4 = New DevComponents.DotNetBar.LabelItem
        Me.AppCatYellow = New DevComponents.DotNetBar.ButtonItem
        Me.AppCatRed = New DevComponents.DotNetBar.ButtonItem
        Me.CondensedViewContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem
        Me.btnCondensedViewAll = New DevComponents.DotNetBar.ButtonItem
        Me.btnCondensedViewSelected = New DevComponents.DotNetBar.ButtonItem
        Me.btnCondensedViewHidden = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem7 = New DevComponents.DotNetBar.LabelItem
        Me.btnIntervalHeaderShow = New DevComponents.DotNetBar.ButtonItem
        Me.lblPeriodHeader2 = New DevComponents.DotNetBar.LabelItem
        Me.InMonthHeaderShowGridLinesContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.InMonthHeaderHideGridLinesContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.InMonthHeaderContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.InMonthHeaderCycleStyle = New DevComponents.DotNetBar.ButtonItem
        Me.IntervalHeaderContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.btnPeriodYears = New DevComponents.DotNetBar.ButtonItem
        Me.btnPeriodDays = New DevComponents.DotNetBar.ButtonItem
        Me.PeriodHeaderContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.lblPeriodHeader = New DevComponents.DotNetBar.LabelItem
        Me.InPeriodHeaderHide = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem6 = New DevComponents.DotNetBar.LabelItem
        Me.btnPeriodMinutes = New DevComponents.DotNetBar.ButtonItem
        Me.btnPeriodHours = New DevComponents.DotNetBar.ButtonItem
        Me.AppointmentContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.InSideBarHideContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewStartReached = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewReminder = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewRecurring = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewMultiDay = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewAllDay = New DevComponents.DotNetBar.ButtonItem
        Me.btnNewAppointment = New DevComponents.DotNetBar.ButtonItem
        Me.DateNavigator1 = New DevComponents.DotNetBar.Schedule.DateNavigator
        Me.ButtonWeek = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonDay = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonMonth = New DevComponents.DotNetBar.ButtonItem
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.btnYear = New DevComponents.DotNetBar.ButtonItem
        Me.btnTimeLine = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorOlive = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorPurple = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorTeal = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorSteel = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorRed = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorDarkPeach = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorDarkSteel = New DevComponents.DotNetBar.ButtonItem
        Me.InSideBarContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorAutomatic = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorYellow = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorDarkGreen = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorMaroon = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorGreen = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderCalColorBlue = New DevComponents.DotNetBar.ButtonItem
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.contextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar
        Me.InContentContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.InContentAddAppContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderContextMenu = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderShowSideBarContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.InHeaderHideSideBarContextItem = New DevComponents.DotNetBar.ButtonItem
        Me.labelItem2 = New DevComponents.DotNetBar.LabelItem
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem
        Me.btnToday = New DevComponents.DotNetBar.ButtonItem
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.contextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CalendarView1
        '
        Me.CalendarView1.AccessibleDescription = Nothing
        Me.CalendarView1.AccessibleName = Nothing
        resources.ApplyResources(Me.CalendarView1, "CalendarView1")
        Me.CalendarView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.CalendarView1.BackgroundImage = Nothing
        '
        '
        '
        Me.CalendarView1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CalendarView1.ContainerControlProcessDialogKey = True
        Me.CalendarView1.Font = Nothing
        Me.CalendarView1.HighlightCurrentDay = True
        Me.CalendarView1.Is24HourFormat = True
        Me.CalendarView1.LabelTimeSlots = True
        Me.CalendarView1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.CalendarView1.Name = "CalendarView1"
        '
        '
        '
        Me.CalendarView1.TimeIndicator.BorderColor = System.Drawing.Color.Empty
        Me.CalendarView1.TimeIndicator.IndicatorArea = DevComponents.DotNetBar.Schedule.eTimeIndicatorArea.ContentRegion
        Me.CalendarView1.TimeIndicator.Tag = Nothing
        Me.CalendarView1.TimeIndicator.Visibility = DevComponents.DotNetBar.Schedule.eTimeIndicatorVisibility.Hidden
        Me.CalendarView1.TimeSlotDuration = 30
        '
        'AllDayGrowContextItem
        '
        resources.ApplyResources(Me.AllDayGrowContextItem, "AllDayGrowContextItem")
        Me.AllDayGrowContextItem.CommandParameter = Nothing
        Me.AllDayGrowContextItem.Name = "AllDayGrowContextItem"
        '
        'AllDayShrinkContextItem
        '
        resources.ApplyResources(Me.AllDayShrinkContextItem, "AllDayShrinkContextItem")
        Me.AllDayShrinkContextItem.CommandParameter = Nothing
        Me.AllDayShrinkContextItem.Name = "AllDayShrinkContextItem"
        '
        'AllDayPanelContextMenu
        '
        resources.ApplyResources(Me.AllDayPanelContextMenu, "AllDayPanelContextMenu")
        Me.AllDayPanelContextMenu.AutoExpandOnClick = True
        Me.AllDayPanelContextMenu.CommandParameter = Nothing
        Me.AllDayPanelContextMenu.Name = "AllDayPanelContextMenu"
        Me.AllDayPanelContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.AllDayShrinkContextItem, Me.AllDayGrowContextItem, Me.AllDayReset})
        '
        'AllDayReset
        '
        resources.ApplyResources(Me.AllDayReset, "AllDayReset")
        Me.AllDayReset.BeginGroup = True
        Me.AllDayReset.CommandParameter = Nothing
        Me.AllDayReset.Name = "AllDayReset"
        '
        'AppMarkerTentative
        '
        resources.ApplyResources(Me.AppMarkerTentative, "AppMarkerTentative")
        Me.AppMarkerTentative.CommandParameter = Nothing
        Me.AppMarkerTentative.Name = "AppMarkerTentative"
        '
        'TimeRulerPanelContextMenu
        '
        resources.ApplyResources(Me.TimeRulerPanelContextMenu, "TimeRulerPanelContextMenu")
        Me.TimeRulerPanelContextMenu.AutoExpandOnClick = True
        Me.TimeRulerPanelContextMenu.CommandParameter = Nothing
        Me.TimeRulerPanelContextMenu.Name = "TimeRulerPanelContextMenu"
        Me.TimeRulerPanelContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem5, Me.TimeDuration30, Me.buttonItem6, Me.buttonItem7, Me.buttonItem8, Me.buttonItem9, Me.buttonItem11, Me.buttonItem12, Me.buttonItem13, Me.buttonItem15, Me.buttonItem16, Me.buttonItem22})
        '
        'labelItem5
        '
        Me.labelItem5.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem5.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem5.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem5, "labelItem5")
        Me.labelItem5.CommandParameter = Nothing
        Me.labelItem5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem5.Name = "labelItem5"
        Me.labelItem5.PaddingBottom = 1
        Me.labelItem5.PaddingLeft = 10
        Me.labelItem5.PaddingTop = 1
        Me.labelItem5.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'TimeDuration30
        '
        resources.ApplyResources(Me.TimeDuration30, "TimeDuration30")
        Me.TimeDuration30.CommandParameter = Nothing
        Me.TimeDuration30.Name = "TimeDuration30"
        '
        'buttonItem6
        '
        resources.ApplyResources(Me.buttonItem6, "buttonItem6")
        Me.buttonItem6.CommandParameter = Nothing
        Me.buttonItem6.Name = "buttonItem6"
        '
        'buttonItem7
        '
        resources.ApplyResources(Me.buttonItem7, "buttonItem7")
        Me.buttonItem7.CommandParameter = Nothing
        Me.buttonItem7.Name = "buttonItem7"
        '
        'buttonItem8
        '
        resources.ApplyResources(Me.buttonItem8, "buttonItem8")
        Me.buttonItem8.CommandParameter = Nothing
        Me.buttonItem8.Name = "buttonItem8"
        '
        'buttonItem9
        '
        resources.ApplyResources(Me.buttonItem9, "buttonItem9")
        Me.buttonItem9.CommandParameter = Nothing
        Me.buttonItem9.Name = "buttonItem9"
        '
        'buttonItem11
        '
        resources.ApplyResources(Me.buttonItem11, "buttonItem11")
        Me.buttonItem11.CommandParameter = Nothing
        Me.buttonItem11.Name = "buttonItem11"
        '
        'buttonItem12
        '
        resources.ApplyResources(Me.buttonItem12, "buttonItem12")
        Me.buttonItem12.CommandParameter = Nothing
        Me.buttonItem12.Name = "buttonItem12"
        '
        'buttonItem13
        '
        resources.ApplyResources(Me.buttonItem13, "buttonItem13")
        Me.buttonItem13.CommandParameter = Nothing
        Me.buttonItem13.Name = "buttonItem13"
        '
        'buttonItem15
        '
        resources.ApplyResources(Me.buttonItem15, "buttonItem15")
        Me.buttonItem15.CommandParameter = Nothing
        Me.buttonItem15.Name = "buttonItem15"
        '
        'buttonItem16
        '
        resources.ApplyResources(Me.buttonItem16, "buttonItem16")
        Me.buttonItem16.CommandParameter = Nothing
        Me.buttonItem16.Name = "buttonItem16"
        '
        'buttonItem22
        '
        resources.ApplyResources(Me.buttonItem22, "buttonItem22")
        Me.buttonItem22.CommandParameter = Nothing
        Me.buttonItem22.Name = "buttonItem22"
        '
        'AppMarkerOutOfOffice
        '
        resources.ApplyResources(Me.AppMarkerOutOfOffice, "AppMarkerOutOfOffice")
        Me.AppMarkerOutOfOffice.CommandParameter = Nothing
        Me.AppMarkerOutOfOffice.Name = "AppMarkerOutOfOffice"
        '
        'AppMarkerFree
        '
        resources.ApplyResources(Me.AppMarkerFree, "AppMarkerFree")
        Me.AppMarkerFree.CommandParameter = Nothing
        Me.AppMarkerFree.Name = "AppMarkerFree"
        '
        'AppMarkerBusy
        '
        resources.ApplyResources(Me.AppMarkerBusy, "AppMarkerBusy")
        Me.AppMarkerBusy.CommandParameter = Nothing
        Me.AppMarkerBusy.Name = "AppMarkerBusy"
        '
        'AppCatBlue
        '
        resources.ApplyResources(Me.AppCatBlue, "AppCatBlue")
        Me.AppCatBlue.CommandParameter = Nothing
        Me.AppCatBlue.Name = "AppCatBlue"
        '
        'AppCatDefault
        '
        resources.ApplyResources(Me.AppCatDefault, "AppCatDefault")
        Me.AppCatDefault.CommandParameter = Nothing
        Me.AppCatDefault.Name = "AppCatDefault"
        '
        'labelItem3
        '
        Me.labelItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem3.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem3.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem3, "labelItem3")
        Me.labelItem3.CommandParameter = Nothing
        Me.labelItem3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem3.Name = "labelItem3"
        Me.labelItem3.PaddingBottom = 1
        Me.labelItem3.PaddingLeft = 10
        Me.labelItem3.PaddingTop = 1
        Me.labelItem3.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'AppDeleteContextItem
        '
        resources.ApplyResources(Me.AppDeleteContextItem, "AppDeleteContextItem")
        Me.AppDeleteContextItem.CommandParameter = Nothing
        Me.AppDeleteContextItem.Name = "AppDeleteContextItem"
        '
        'AppCatGreen
        '
        resources.ApplyResources(Me.AppCatGreen, "AppCatGreen")
        Me.AppCatGreen.CommandParameter = Nothing
        Me.AppCatGreen.Name = "AppCatGreen"
        '
        'AppCatOrange
        '
        resources.ApplyResources(Me.AppCatOrange, "AppCatOrange")
        Me.AppCatOrange.CommandParameter = Nothing
        Me.AppCatOrange.Name = "AppCatOrange"
        '
        'AppCatPurple
        '
        resources.ApplyResources(Me.AppCatPurple, "AppCatPurple")
        Me.AppCatPurple.CommandParameter = Nothing
        Me.AppCatPurple.Name = "AppCatPurple"
        '
        'AppMarkerDefault
        '
        resources.ApplyResources(Me.AppMarkerDefault, "AppMarkerDefault")
        Me.AppMarkerDefault.CommandParameter = Nothing
        Me.AppMarkerDefault.Name = "AppMarkerDefault"
        '
        'labelItem4
        '
        Me.labelItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem4.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem4.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem4, "labelItem4")
        Me.labelItem4.CommandParameter = Nothing
        Me.labelItem4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem4.Name = "labelItem4"
        Me.labelItem4.PaddingBottom = 1
        Me.labelItem4.PaddingLeft = 10
        Me.labelItem4.PaddingTop = 1
        Me.labelItem4.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'AppCatYellow
        '
        resources.ApplyResources(Me.AppCatYellow, "AppCatYellow")
        Me.AppCatYellow.CommandParameter = Nothing
        Me.AppCatYellow.Name = "AppCatYellow"
        '
        'AppCatRed
        '
        resources.ApplyResources(Me.AppCatRed, "AppCatRed")
        Me.AppCatRed.CommandParameter = Nothing
        Me.AppCatRed.Name = "AppCatRed"
        '
        'CondensedViewContextMenu
        '
        resources.ApplyResources(Me.CondensedViewContextMenu, "CondensedViewContextMenu")
        Me.CondensedViewContextMenu.AutoExpandOnClick = True
        Me.CondensedViewContextMenu.CommandParameter = Nothing
        Me.CondensedViewContextMenu.Name = "CondensedViewContextMenu"
        Me.CondensedViewContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelItem8, Me.btnCondensedViewAll, Me.btnCondensedViewSelected, Me.btnCondensedViewHidden})
        '
        'labelItem8
        '
        Me.labelItem8.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem8.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem8.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem8, "labelItem8")
        Me.labelItem8.CommandParameter = Nothing
        Me.labelItem8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem8.Name = "labelItem8"
        Me.labelItem8.PaddingBottom = 1
        Me.labelItem8.PaddingLeft = 10
        Me.labelItem8.PaddingTop = 1
        Me.labelItem8.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'btnCondensedViewAll
        '
        resources.ApplyResources(Me.btnCondensedViewAll, "btnCondensedViewAll")
        Me.btnCondensedViewAll.CommandParameter = Nothing
        Me.btnCondensedViewAll.Name = "btnCondensedViewAll"
        '
        'btnCondensedViewSelected
        '
        resources.ApplyResources(Me.btnCondensedViewSelected, "btnCondensedViewSelected")
        Me.btnCondensedViewSelected.CommandParameter = Nothing
        Me.btnCondensedViewSelected.Name = "btnCondensedViewSelected"
        '
        'btnCondensedViewHidden
        '
        resources.ApplyResources(Me.btnCondensedViewHidden, "btnCondensedViewHidden")
        Me.btnCondensedViewHidden.CommandParameter = Nothing
        Me.btnCondensedViewHidden.Name = "btnCondensedViewHidden"
        '
        'labelItem7
        '
        Me.labelItem7.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem7.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem7.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem7, "labelItem7")
        Me.labelItem7.CommandParameter = Nothing
        Me.labelItem7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem7.Name = "labelItem7"
        Me.labelItem7.PaddingBottom = 1
        Me.labelItem7.PaddingLeft = 10
        Me.labelItem7.PaddingTop = 1
        Me.labelItem7.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'btnIntervalHeaderShow
        '
        resources.ApplyResources(Me.btnIntervalHeaderShow, "btnIntervalHeaderShow")
        Me.btnIntervalHeaderShow.CommandParameter = Nothing
        Me.btnIntervalHeaderShow.Name = "btnIntervalHeaderShow"
        '
        'lblPeriodHeader2
        '
        Me.lblPeriodHeader2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lblPeriodHeader2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.lblPeriodHeader2.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.lblPeriodHeader2, "lblPeriodHeader2")
        Me.lblPeriodHeader2.CommandParameter = Nothing
        Me.lblPeriodHeader2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblPeriodHeader2.Name = "lblPeriodHeader2"
        Me.lblPeriodHeader2.PaddingBottom = 1
        Me.lblPeriodHeader2.PaddingLeft = 10
        Me.lblPeriodHeader2.PaddingTop = 1
        Me.lblPeriodHeader2.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'InMonthHeaderShowGridLinesContextItem
        '
        resources.ApplyResources(Me.InMonthHeaderShowGridLinesContextItem, "InMonthHeaderShowGridLinesContextItem")
        Me.InMonthHeaderShowGridLinesContextItem.CommandParameter = Nothing
        Me.InMonthHeaderShowGridLinesContextItem.Name = "InMonthHeaderShowGridLinesContextItem"
        '
        'InMonthHeaderHideGridLinesContextItem
        '
        resources.ApplyResources(Me.InMonthHeaderHideGridLinesContextItem, "InMonthHeaderHideGridLinesContextItem")
        Me.InMonthHeaderHideGridLinesContextItem.CommandParameter = Nothing
        Me.InMonthHeaderHideGridLinesContextItem.Name = "InMonthHeaderHideGridLinesContextItem"
        '
        'InMonthHeaderContextMenu
        '
        resources.ApplyResources(Me.InMonthHeaderContextMenu, "InMonthHeaderContextMenu")
        Me.InMonthHeaderContextMenu.AutoExpandOnClick = True
        Me.InMonthHeaderContextMenu.CommandParameter = Nothing
        Me.InMonthHeaderContextMenu.Name = "InMonthHeaderContextMenu"
        Me.InMonthHeaderContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.InMonthHeaderHideGridLinesContextItem, Me.InMonthHeaderShowGridLinesContextItem, Me.InMonthHeaderCycleStyle})
        '
        'InMonthHeaderCycleStyle
        '
        resources.ApplyResources(Me.InMonthHeaderCycleStyle, "InMonthHeaderCycleStyle")
        Me.InMonthHeaderCycleStyle.BeginGroup = True
        Me.InMonthHeaderCycleStyle.CommandParameter = Nothing
        Me.InMonthHeaderCycleStyle.Name = "InMonthHeaderCycleStyle"
        '
        'IntervalHeaderContextMenu
        '
        resources.ApplyResources(Me.IntervalHeaderContextMenu, "IntervalHeaderContextMenu")
        Me.IntervalHeaderContextMenu.AutoExpandOnClick = True
        Me.IntervalHeaderContextMenu.CommandParameter = Nothing
        Me.IntervalHeaderContextMenu.Name = "IntervalHeaderContextMenu"
        Me.IntervalHeaderContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblPeriodHeader2, Me.btnIntervalHeaderShow, Me.labelItem7})
        '
        'btnPeriodYears
        '
        resources.ApplyResources(Me.btnPeriodYears, "btnPeriodYears")
        Me.btnPeriodYears.CommandParameter = Nothing
        Me.btnPeriodYears.Name = "btnPeriodYears"
        Me.btnPeriodYears.OptionGroup = "IntervalPeriod"
        '
        'btnPeriodDays
        '
        resources.ApplyResources(Me.btnPeriodDays, "btnPeriodDays")
        Me.btnPeriodDays.CommandParameter = Nothing
        Me.btnPeriodDays.Name = "btnPeriodDays"
        Me.btnPeriodDays.OptionGroup = "IntervalPeriod"
        '
        'PeriodHeaderContextMenu
        '
        resources.ApplyResources(Me.PeriodHeaderContextMenu, "PeriodHeaderContextMenu")
        Me.PeriodHeaderContextMenu.AutoExpandOnClick = True
        Me.PeriodHeaderContextMenu.CommandParameter = Nothing
        Me.PeriodHeaderContextMenu.Name = "PeriodHeaderContextMenu"
        Me.PeriodHeaderContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblPeriodHeader, Me.InPeriodHeaderHide, Me.labelItem6, Me.btnPeriodMinutes, Me.btnPeriodHours, Me.btnPeriodDays, Me.btnPeriodYears})
        '
        'lblPeriodHeader
        '
        Me.lblPeriodHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lblPeriodHeader.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.lblPeriodHeader.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.lblPeriodHeader, "lblPeriodHeader")
        Me.lblPeriodHeader.CommandParameter = Nothing
        Me.lblPeriodHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblPeriodHeader.Name = "lblPeriodHeader"
        Me.lblPeriodHeader.PaddingBottom = 1
        Me.lblPeriodHeader.PaddingLeft = 10
        Me.lblPeriodHeader.PaddingTop = 1
        Me.lblPeriodHeader.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'InPeriodHeaderHide
        '
        resources.ApplyResources(Me.InPeriodHeaderHide, "InPeriodHeaderHide")
        Me.InPeriodHeaderHide.CommandParameter = Nothing
        Me.InPeriodHeaderHide.Name = "InPeriodHeaderHide"
        '
        'labelItem6
        '
        Me.labelItem6.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem6.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem6.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem6, "labelItem6")
        Me.labelItem6.CommandParameter = Nothing
        Me.labelItem6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem6.Name = "labelItem6"
        Me.labelItem6.PaddingBottom = 1
        Me.labelItem6.PaddingLeft = 10
        Me.labelItem6.PaddingTop = 1
        Me.labelItem6.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'btnPeriodMinutes
        '
        resources.ApplyResources(Me.btnPeriodMinutes, "btnPeriodMinutes")
        Me.btnPeriodMinutes.Checked = True
        Me.btnPeriodMinutes.CommandParameter = Nothing
        Me.btnPeriodMinutes.Name = "btnPeriodMinutes"
        Me.btnPeriodMinutes.OptionGroup = "IntervalPeriod"
        '
        'btnPeriodHours
        '
        resources.ApplyResources(Me.btnPeriodHours, "btnPeriodHours")
        Me.btnPeriodHours.CommandParameter = Nothing
        Me.btnPeriodHours.Name = "btnPeriodHours"
        Me.btnPeriodHours.OptionGroup = "IntervalPeriod"
        '
        'AppointmentContextMenu
        '
        resources.ApplyResources(Me.AppointmentContextMenu, "AppointmentContextMenu")
        Me.AppointmentContextMenu.AutoExpandOnClick = True
        Me.AppointmentContextMenu.CommandParameter = Nothing
        Me.AppointmentContextMenu.Name = "AppointmentContextMenu"
        Me.AppointmentContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.AppDeleteContextItem, Me.labelItem3, Me.AppCatDefault, Me.AppCatBlue, Me.AppCatGreen, Me.AppCatOrange, Me.AppCatPurple, Me.AppCatRed, Me.AppCatYellow, Me.labelItem4, Me.AppMarkerDefault, Me.AppMarkerBusy, Me.AppMarkerFree, Me.AppMarkerOutOfOffice, Me.AppMarkerTentative})
        '
        'InSideBarHideContextItem
        '
        resources.ApplyResources(Me.InSideBarHideContextItem, "InSideBarHideContextItem")
        Me.InSideBarHideContextItem.CommandParameter = Nothing
        Me.InSideBarHideContextItem.Name = "InSideBarHideContextItem"
        '
        'btnNewStartReached
        '
        resources.ApplyResources(Me.btnNewStartReached, "btnNewStartReached")
        Me.btnNewStartReached.CommandParameter = Nothing
        Me.btnNewStartReached.Name = "btnNewStartReached"
        '
        'btnNewReminder
        '
        resources.ApplyResources(Me.btnNewReminder, "btnNewReminder")
        Me.btnNewReminder.CommandParameter = Nothing
        Me.btnNewReminder.Name = "btnNewReminder"
        '
        'btnNewRecurring
        '
        resources.ApplyResources(Me.btnNewRecurring, "btnNewRecurring")
        Me.btnNewRecurring.CommandParameter = Nothing
        Me.btnNewRecurring.Name = "btnNewRecurring"
        '
        'btnNewMultiDay
        '
        resources.ApplyResources(Me.btnNewMultiDay, "btnNewMultiDay")
        Me.btnNewMultiDay.CommandParameter = Nothing
        Me.btnNewMultiDay.Name = "btnNewMultiDay"
        '
        'btnNewAllDay
        '
        resources.ApplyResources(Me.btnNewAllDay, "btnNewAllDay")
        Me.btnNewAllDay.CommandParameter = Nothing
        Me.btnNewAllDay.Name = "btnNewAllDay"
        '
        'btnNewAppointment
        '
        resources.ApplyResources(Me.btnNewAppointment, "btnNewAppointment")
        Me.btnNewAppointment.CommandParameter = Nothing
        Me.btnNewAppointment.Name = "btnNewAppointment"
        '
        'DateNavigator1
        '
        Me.DateNavigator1.AccessibleDescription = Nothing
        Me.DateNavigator1.AccessibleName = Nothing
        resources.ApplyResources(Me.DateNavigator1, "DateNavigator1")
        Me.DateNavigator1.CalendarView = Me.CalendarView1
        Me.DateNavigator1.CanvasColor = System.Drawing.SystemColors.Control
        Me.DateNavigator1.Font = Nothing
        Me.DateNavigator1.Name = "DateNavigator1"
        '
        '
        '
        Me.DateNavigator1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        '
        'ButtonWeek
        '
        resources.ApplyResources(Me.ButtonWeek, "ButtonWeek")
        Me.ButtonWeek.CommandParameter = Nothing
        Me.ButtonWeek.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonWeek.Name = "ButtonWeek"
        Me.ButtonWeek.OptionGroup = "View"
        '
        'ButtonDay
        '
        resources.ApplyResources(Me.ButtonDay, "ButtonDay")
        Me.ButtonDay.Checked = True
        Me.ButtonDay.CommandParameter = Nothing
        Me.ButtonDay.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonDay.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ButtonDay.Name = "ButtonDay"
        Me.ButtonDay.OptionGroup = "View"
        '
        'ButtonMonth
        '
        resources.ApplyResources(Me.ButtonMonth, "ButtonMonth")
        Me.ButtonMonth.CommandParameter = Nothing
        Me.ButtonMonth.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonMonth.Name = "ButtonMonth"
        Me.ButtonMonth.OptionGroup = "View"
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = Nothing
        Me.Bar1.AccessibleName = Nothing
        resources.ApplyResources(Me.Bar1, "Bar1")
        Me.Bar1.BackgroundImage = Nothing
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.btnToday, Me.ButtonDay, Me.ButtonWeek, Me.ButtonMonth, Me.btnYear, Me.btnTimeLine})
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabStop = False
        '
        'btnYear
        '
        resources.ApplyResources(Me.btnYear, "btnYear")
        Me.btnYear.CommandParameter = Nothing
        Me.btnYear.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnYear.Name = "btnYear"
        Me.btnYear.OptionGroup = "View"
        '
        'btnTimeLine
        '
        resources.ApplyResources(Me.btnTimeLine, "btnTimeLine")
        Me.btnTimeLine.CommandParameter = Nothing
        Me.btnTimeLine.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnTimeLine.Name = "btnTimeLine"
        Me.btnTimeLine.OptionGroup = "View"
        '
        'InHeaderCalColorOlive
        '
        resources.ApplyResources(Me.InHeaderCalColorOlive, "InHeaderCalColorOlive")
        Me.InHeaderCalColorOlive.CommandParameter = Nothing
        Me.InHeaderCalColorOlive.Name = "InHeaderCalColorOlive"
        '
        'InHeaderCalColorPurple
        '
        resources.ApplyResources(Me.InHeaderCalColorPurple, "InHeaderCalColorPurple")
        Me.InHeaderCalColorPurple.CommandParameter = Nothing
        Me.InHeaderCalColorPurple.Name = "InHeaderCalColorPurple"
        '
        'InHeaderCalColorTeal
        '
        resources.ApplyResources(Me.InHeaderCalColorTeal, "InHeaderCalColorTeal")
        Me.InHeaderCalColorTeal.CommandParameter = Nothing
        Me.InHeaderCalColorTeal.Name = "InHeaderCalColorTeal"
        '
        'InHeaderCalColorSteel
        '
        resources.ApplyResources(Me.InHeaderCalColorSteel, "InHeaderCalColorSteel")
        Me.InHeaderCalColorSteel.CommandParameter = Nothing
        Me.InHeaderCalColorSteel.Name = "InHeaderCalColorSteel"
        '
        'InHeaderCalColorRed
        '
        resources.ApplyResources(Me.InHeaderCalColorRed, "InHeaderCalColorRed")
        Me.InHeaderCalColorRed.CommandParameter = Nothing
        Me.InHeaderCalColorRed.Name = "InHeaderCalColorRed"
        '
        'InHeaderCalColorDarkPeach
        '
        resources.ApplyResources(Me.InHeaderCalColorDarkPeach, "InHeaderCalColorDarkPeach")
        Me.InHeaderCalColorDarkPeach.CommandParameter = Nothing
        Me.InHeaderCalColorDarkPeach.Name = "InHeaderCalColorDarkPeach"
        '
        'InHeaderCalColorDarkSteel
        '
        resources.ApplyResources(Me.InHeaderCalColorDarkSteel, "InHeaderCalColorDarkSteel")
        Me.InHeaderCalColorDarkSteel.CommandParameter = Nothing
        Me.InHeaderCalColorDarkSteel.Name = "InHeaderCalColorDarkSteel"
        '
        'InSideBarContextMenu
        '
        resources.ApplyResources(Me.InSideBarContextMenu, "InSideBarContextMenu")
        Me.InSideBarContextMenu.AutoExpandOnClick = True
        Me.InSideBarContextMenu.CommandParameter = Nothing
        Me.InSideBarContextMenu.Name = "InSideBarContextMenu"
        Me.InSideBarContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.InSideBarHideContextItem})
        '
        'InHeaderCalColorAutomatic
        '
        resources.ApplyResources(Me.InHeaderCalColorAutomatic, "InHeaderCalColorAutomatic")
        Me.InHeaderCalColorAutomatic.CommandParameter = Nothing
        Me.InHeaderCalColorAutomatic.Name = "InHeaderCalColorAutomatic"
        '
        'InHeaderCalColorYellow
        '
        resources.ApplyResources(Me.InHeaderCalColorYellow, "InHeaderCalColorYellow")
        Me.InHeaderCalColorYellow.CommandParameter = Nothing
        Me.InHeaderCalColorYellow.Name = "InHeaderCalColorYellow"
        '
        'InHeaderCalColorDarkGreen
        '
        resources.ApplyResources(Me.InHeaderCalColorDarkGreen, "InHeaderCalColorDarkGreen")
        Me.InHeaderCalColorDarkGreen.CommandParameter = Nothing
        Me.InHeaderCalColorDarkGreen.Name = "InHeaderCalColorDarkGreen"
        '
        'InHeaderCalColorMaroon
        '
        resources.ApplyResources(Me.InHeaderCalColorMaroon, "InHeaderCalColorMaroon")
        Me.InHeaderCalColorMaroon.CommandParameter = Nothing
        Me.InHeaderCalColorMaroon.Name = "InHeaderCalColorMaroon"
        '
        'InHeaderCalColorGreen
        '
        resources.ApplyResources(Me.InHeaderCalColorGreen, "InHeaderCalColorGreen")
        Me.InHeaderCalColorGreen.CommandParameter = Nothing
        Me.InHeaderCalColorGreen.Name = "InHeaderCalColorGreen"
        '
        'InHeaderCalColorBlue
        '
        resources.ApplyResources(Me.InHeaderCalColorBlue, "InHeaderCalColorBlue")
        Me.InHeaderCalColorBlue.CommandParameter = Nothing
        Me.InHeaderCalColorBlue.Name = "InHeaderCalColorBlue"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'contextMenuBar1
        '
        resources.ApplyResources(Me.contextMenuBar1, "contextMenuBar1")
        Me.contextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.InContentContextMenu, Me.InHeaderContextMenu, Me.InSideBarContextMenu, Me.AppointmentContextMenu, Me.AllDayPanelContextMenu, Me.TimeRulerPanelContextMenu, Me.PeriodHeaderContextMenu, Me.IntervalHeaderContextMenu, Me.CondensedViewContextMenu, Me.InMonthHeaderContextMenu})
        Me.contextMenuBar1.Name = "contextMenuBar1"
        Me.contextMenuBar1.Stretch = True
        Me.contextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.contextMenuBar1.TabStop = False
        '
        'InContentContextMenu
        '
        resources.ApplyResources(Me.InContentContextMenu, "InContentContextMenu")
        Me.InContentContextMenu.AutoExpandOnClick = True
        Me.InContentContextMenu.CommandParameter = Nothing
        Me.InContentContextMenu.Name = "InContentContextMenu"
        Me.InContentContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.InContentAddAppContextItem})
        '
        'InContentAddAppContextItem
        '
        resources.ApplyResources(Me.InContentAddAppContextItem, "InContentAddAppContextItem")
        Me.InContentAddAppContextItem.CommandParameter = Nothing
        Me.InContentAddAppContextItem.Name = "InContentAddAppContextItem"
        '
        'InHeaderContextMenu
        '
        resources.ApplyResources(Me.InHeaderContextMenu, "InHeaderContextMenu")
        Me.InHeaderContextMenu.AutoExpandOnClick = True
        Me.InHeaderContextMenu.CommandParameter = Nothing
        Me.InHeaderContextMenu.Name = "InHeaderContextMenu"
        Me.InHeaderContextMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.InHeaderShowSideBarContextItem, Me.InHeaderHideSideBarContextItem, Me.labelItem2, Me.InHeaderCalColorBlue, Me.InHeaderCalColorGreen, Me.InHeaderCalColorMaroon, Me.InHeaderCalColorSteel, Me.InHeaderCalColorTeal, Me.InHeaderCalColorPurple, Me.InHeaderCalColorOlive, Me.InHeaderCalColorRed, Me.InHeaderCalColorDarkPeach, Me.InHeaderCalColorDarkSteel, Me.InHeaderCalColorDarkGreen, Me.InHeaderCalColorYellow, Me.InHeaderCalColorAutomatic})
        '
        'InHeaderShowSideBarContextItem
        '
        resources.ApplyResources(Me.InHeaderShowSideBarContextItem, "InHeaderShowSideBarContextItem")
        Me.InHeaderShowSideBarContextItem.CommandParameter = Nothing
        Me.InHeaderShowSideBarContextItem.Name = "InHeaderShowSideBarContextItem"
        '
        'InHeaderHideSideBarContextItem
        '
        resources.ApplyResources(Me.InHeaderHideSideBarContextItem, "InHeaderHideSideBarContextItem")
        Me.InHeaderHideSideBarContextItem.CommandParameter = Nothing
        Me.InHeaderHideSideBarContextItem.Name = "InHeaderHideSideBarContextItem"
        '
        'labelItem2
        '
        Me.labelItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.labelItem2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.labelItem2.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        resources.ApplyResources(Me.labelItem2, "labelItem2")
        Me.labelItem2.CommandParameter = Nothing
        Me.labelItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.labelItem2.Name = "labelItem2"
        Me.labelItem2.PaddingBottom = 1
        Me.labelItem2.PaddingLeft = 10
        Me.labelItem2.PaddingTop = 1
        Me.labelItem2.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'ButtonItem1
        '
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        Me.ButtonItem1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem1.CommandParameter = Nothing
        Me.ButtonItem1.Image = My.Resources.Resources.schedule
        Me.ButtonItem1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem1.Name = "ButtonItem1"
        '
        'btnToday
        '
        resources.ApplyResources(Me.btnToday, "btnToday")
        Me.btnToday.CommandParameter = Nothing
        Me.btnToday.Image = My.Resources.Resources.today
        Me.btnToday.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnToday.Name = "btnToday"
        '
        'Mapa_Trabalhos
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.contextMenuBar1)
        Me.Controls.Add(Me.CalendarView1)
        Me.Controls.Add(Me.DateNavigator1)
        Me.Controls.Add(Me.Bar1)
        Me.DoubleBuffered = True
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.Name = "Mapa_Trabalhos"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.contextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CalendarView1 As DevComponents.DotNetBar.Schedule.CalendarView
    Private WithEvents AllDayGrowContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AllDayShrinkContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AllDayPanelContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AllDayReset As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppMarkerTentative As DevComponents.DotNetBar.ButtonItem
    Private WithEvents TimeRulerPanelContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem5 As DevComponents.DotNetBar.LabelItem
    Private WithEvents TimeDuration30 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem6 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem7 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem8 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem9 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem11 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem12 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem13 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem15 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem16 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents buttonItem22 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppMarkerOutOfOffice As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppMarkerFree As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppMarkerBusy As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatBlue As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatDefault As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem3 As DevComponents.DotNetBar.LabelItem
    Private WithEvents AppDeleteContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatGreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatOrange As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatPurple As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppMarkerDefault As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem4 As DevComponents.DotNetBar.LabelItem
    Private WithEvents AppCatYellow As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppCatRed As DevComponents.DotNetBar.ButtonItem
    Private WithEvents CondensedViewContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem8 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnCondensedViewAll As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondensedViewSelected As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondensedViewHidden As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem7 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnIntervalHeaderShow As DevComponents.DotNetBar.ButtonItem
    Private WithEvents lblPeriodHeader2 As DevComponents.DotNetBar.LabelItem
    Private WithEvents InMonthHeaderShowGridLinesContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InMonthHeaderHideGridLinesContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InMonthHeaderContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InMonthHeaderCycleStyle As DevComponents.DotNetBar.ButtonItem
    Private WithEvents IntervalHeaderContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnPeriodYears As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnPeriodDays As DevComponents.DotNetBar.ButtonItem
    Private WithEvents PeriodHeaderContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents lblPeriodHeader As DevComponents.DotNetBar.LabelItem
    Private WithEvents InPeriodHeaderHide As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem6 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnPeriodMinutes As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnPeriodHours As DevComponents.DotNetBar.ButtonItem
    Private WithEvents AppointmentContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InSideBarHideContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewStartReached As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewReminder As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewRecurring As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewMultiDay As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewAllDay As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnNewAppointment As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DateNavigator1 As DevComponents.DotNetBar.Schedule.DateNavigator
    Friend WithEvents ButtonWeek As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonDay As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonMonth As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Private WithEvents btnYear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTimeLine As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorOlive As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorPurple As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorTeal As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorSteel As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorRed As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorDarkPeach As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorDarkSteel As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InSideBarContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorAutomatic As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorYellow As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorDarkGreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorMaroon As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorGreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderCalColorBlue As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Private WithEvents contextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Private WithEvents InContentContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InContentAddAppContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderContextMenu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderShowSideBarContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InHeaderHideSideBarContextItem As DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnToday As DevComponents.DotNetBar.ButtonItem
End Class
