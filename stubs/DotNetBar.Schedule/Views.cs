// Stand-in for the DotNetBar Schedule library (DevComponents.DotNetBar.Schedule), written from
// the program's calls: the enums, event args and view parts that CalendarView hands to its
// event handlers (the part under the mouse is the sender of MouseUp/ItemDoubleClick).
using System;
using System.Drawing;
using DevComponents.Schedule.Model;

namespace DevComponents.DotNetBar.Schedule
{
    public enum eCalendarView { Day, Week, Month, Year, TimeLine }
    public enum eCalendarColor { Default, Blue, Green, Red, Yellow, Purple, Orange, Gray }
    public enum eCondensedViewVisibility { AllResources, SelectedResource, Hidden }
    public enum eTimeLinePeriod { Minutes, Hours, Days, Years }
    public enum eTimeIndicatorArea { ContentRegion }
    public enum eTimeIndicatorVisibility { Hidden, Visible }
    public enum eViewArea { NotInView, InContent, InDayOfWeekHeader, InMonthHeader, InSideBarPanel, InCondensedView, InPeriodHeader, InIntervalHeader }
    public enum eViewOperation { Begin, Compute, Arrange, End }
    public enum eYearViewLinkStyle { None, Style1, Style2, Style3, Style4, Style5 }

    public class SelectedViewEventArgs : EventArgs
    {
        internal SelectedViewEventArgs(eCalendarView newValue) { NewValue = newValue; }
        public eCalendarView NewValue { get; }
    }

    public class AppointmentViewChangedEventArgs : EventArgs
    {
        internal AppointmentViewChangedEventArgs(object item, eViewOperation operation) { CalendarItem = item; eViewOperation = operation; }
        public object CalendarItem { get; }
        public eViewOperation eViewOperation { get; }
    }

    public class YearViewDrawDayBackgroundEventArgs : EventArgs
    {
        internal YearViewDrawDayBackgroundEventArgs(Graphics g, Rectangle bounds, DateTime date, YearMonth month)
        { Graphics = g; Bounds = bounds; Date = date; YearMonth = month; }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public DateTime Date { get; }
        public YearMonth YearMonth { get; }
        public bool Cancel { get; set; }
    }

    /// <summary>One month of the year view.</summary>
    public class YearMonth
    {
        readonly CalendarView _owner;
        readonly DateTime _first;
        readonly System.Collections.Generic.HashSet<DateTime> _busy;
        internal YearMonth(CalendarView owner, DateTime first, System.Collections.Generic.HashSet<DateTime> busy) { _owner = owner; _first = first; _busy = busy; }

        public bool DayIsSelected(int day) => _owner.IsDaySelected(_first.AddDays(day - 1));
        public bool DayHasAppointments(int day) => _busy.Contains(_first.AddDays(day - 1));
    }

    public class TimeIndicator
    {
        public Color BorderColor { get; set; }
        public eTimeIndicatorArea IndicatorArea { get; set; }
        public object Tag { get; set; }
        public eTimeIndicatorVisibility Visibility { get; set; }
    }

    /// <summary>The drawn box of one appointment.</summary>
    public class AppointmentView
    {
        readonly CalendarView _owner;
        internal AppointmentView(CalendarView owner, Appointment appointment) { _owner = owner; Appointment = appointment; }
        public Appointment Appointment { get; }
        public bool IsSelected
        {
            get => _owner.SelectedItem == this;
            set => _owner.SelectedItem = value ? this : _owner.SelectedItem == this ? null : _owner.SelectedItem;
        }
    }

    /// <summary>The day and week views; month, year and time line views derive from it.</summary>
    public class BaseView
    {
        internal readonly CalendarView Owner;
        internal readonly eCalendarView Kind;
        eCalendarColor _color;
        internal BaseView(CalendarView owner, eCalendarView kind) { Owner = owner; Kind = kind; }

        public eCalendarColor CalendarColor { get => _color; set { _color = value; Owner.Invalidate(); } }
        public eViewArea GetViewAreaFromPoint(Point pt) => Owner.AreaAt(pt);
    }

    public class MonthView : BaseView
    {
        bool _sideBar = true;
        internal MonthView(CalendarView owner) : base(owner, eCalendarView.Month) { }
        public bool IsSideBarVisible { get => _sideBar; set { _sideBar = value; Owner.Invalidate(); } }
    }

    public class YearView : BaseView
    {
        internal YearView(CalendarView owner) : base(owner, eCalendarView.Year) { }
    }

    public class TimeLineView : BaseView
    {
        internal TimeLineView(CalendarView owner) : base(owner, eCalendarView.TimeLine) { }
    }

    public class AllDayPanel
    {
        public int PanelHeight { get; internal set; }
    }

    public class TimeRulerPanel { }

    public class TimeLineHeaderPanel
    {
        readonly CalendarView _owner;
        internal TimeLineHeaderPanel(CalendarView owner) { _owner = owner; }
        public eViewArea GetViewAreaFromPoint(Point pt) => _owner.AreaAt(pt);
    }

    /// <summary>Background style of the calendar (the designer sets its corner type).</summary>
    public class CalendarViewBackgroundStyle
    {
        public int CornerType { get; set; }
    }
}
