// Stand-in for the DotNetBar Schedule library (DevComponents.Schedule.Model), written from the
// program's calls: the calendar model with its appointments, yearly recurrence and event args.
using System;
using System.Collections.Generic;

namespace DevComponents.Schedule.Model
{
    /// <summary>
    /// Only the yearly pattern exists in this stub, and DayIn gives no occurrence for anything
    /// else; the real enum also has daily, weekly and monthly patterns.
    /// </summary>
    public enum eRecurrencePatternType { None, Yearly }

    /// <summary>
    /// The real enum can also end a series after a number of occurrences; this stub can only end it
    /// at a date or not at all.
    /// </summary>
    public enum eRecurrenceRangeLimitType { NoEndDate, EndDate }

    public enum eRelativeDayInMonth { None, First, Second, Third, Fourth, Last }

    public class AppointmentEventArgs : EventArgs
    {
        internal AppointmentEventArgs(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; }
    }

    public class Reminder
    {
        public Appointment Appointment { get; internal set; }
    }

    public class ReminderEventArgs : EventArgs
    {
        internal ReminderEventArgs(Reminder reminder) { Reminder = reminder; }
        public Reminder Reminder { get; }
    }

    public class YearlyRecurrenceSettings
    {
        public int RepeatOnMonth { get; set; }
        public int RepeatOnDayOfMonth { get; set; }
        public DayOfWeek RelativeDayOfWeek { get; set; }
        public eRelativeDayInMonth RepeatOnRelativeDayInMonth { get; set; }
    }

    public class AppointmentRecurrence
    {
        public eRecurrencePatternType RecurrenceType { get; set; }
        public eRecurrenceRangeLimitType RangeLimitType { get; set; }
        public DateTime RangeEndDate { get; set; }
        public YearlyRecurrenceSettings Yearly { get; } = new YearlyRecurrenceSettings();

        /// <summary>The day the pattern falls on in the given year, or null.</summary>
        internal DateTime? DayIn(int year, DateTime first)
        {
            if (RecurrenceType != eRecurrencePatternType.Yearly || year < 1 || year > 9998) return null;
            int month = Yearly.RepeatOnMonth >= 1 && Yearly.RepeatOnMonth <= 12 ? Yearly.RepeatOnMonth : first.Month;
            int days = DateTime.DaysInMonth(year, month);
            DateTime day;
            if (Yearly.RepeatOnDayOfMonth > 0)
                day = new DateTime(year, month, Math.Min(Yearly.RepeatOnDayOfMonth, days));
            else if (Yearly.RepeatOnRelativeDayInMonth == eRelativeDayInMonth.Last)
            {
                day = new DateTime(year, month, days);
                while (day.DayOfWeek != Yearly.RelativeDayOfWeek) day = day.AddDays(-1);
            }
            else if (Yearly.RepeatOnRelativeDayInMonth != eRelativeDayInMonth.None)
            {
                day = new DateTime(year, month, 1);
                while (day.DayOfWeek != Yearly.RelativeDayOfWeek) day = day.AddDays(1);
                day = day.AddDays(7 * ((int)Yearly.RepeatOnRelativeDayInMonth - 1));
            }
            else
                day = new DateTime(year, month, Math.Min(first.Day, days));
            if (day <= first.Date || (RangeLimitType == eRecurrenceRangeLimitType.EndDate && day > RangeEndDate)) return null;
            return day;
        }
    }

    public class Appointment
    {
        public const string CategoryRed = "Red";
        public const string CategoryGreen = "Green";
        public const string CategoryYellow = "Yellow";
        public const string TimerMarkerFree = "Free";

        internal CalendarModel Model;
        internal Appointment Root;
        readonly Dictionary<DateTime, Appointment> _instances = new Dictionary<DateTime, Appointment>();
        string _subject, _description, _tooltip, _category, _marker, _owner;
        DateTime _start, _end;
        bool _locked;
        AppointmentRecurrence _recurrence;

        public string Subject { get => _subject; set => Set(ref _subject, value); }
        public string Description { get => _description; set => Set(ref _description, value); }
        public string Tooltip { get => _tooltip; set => Set(ref _tooltip, value); }
        public string CategoryColor { get => _category; set => Set(ref _category, value); }
        public string TimeMarkedAs { get => _marker; set => Set(ref _marker, value); }
        public string OwnerKey { get => _owner; set => Set(ref _owner, value); }
        public DateTime StartTime { get => _start; set => Set(ref _start, value); }
        public DateTime EndTime { get => _end; set => Set(ref _end, value); }
        public bool Locked { get => _locked; set => Set(ref _locked, value); }
        public AppointmentRecurrence Recurrence { get => _recurrence; set { _recurrence = value; _instances.Clear(); Changed(); } }
        public bool IsRecurringInstance => Root != null;

        void Set<T>(ref T field, T value)
        {
            field = value;
            if (Root == null) _instances.Clear();
            Changed();
        }

        void Changed() => (Root ?? this).Model?.OnChanged();

        /// <summary>The occurrences of a recurring appointment that fall in [from, to).</summary>
        internal IEnumerable<Appointment> Instances(DateTime from, DateTime to)
        {
            if (_recurrence == null) yield break;
            var length = _end - _start;
            for (int year = from.Year - 1; year <= to.Year; year++)
            {
                var day = _recurrence.DayIn(year, _start);
                if (day == null) continue;
                var start = day.Value + _start.TimeOfDay;
                if (start >= to || start + length <= from) continue;
                if (!_instances.TryGetValue(start, out var a))
                {
                    a = new Appointment
                    {
                        _subject = _subject, _description = _description, _tooltip = _tooltip, _category = _category,
                        _marker = _marker, _owner = _owner, _start = start, _end = start + length, _locked = true, Root = this,
                    };
                    _instances[start] = a;
                }
                yield return a;
            }
        }
    }

    public class AppointmentCollection
    {
        readonly CalendarModel _model;
        internal readonly List<Appointment> List = new List<Appointment>();
        internal AppointmentCollection(CalendarModel model) { _model = model; }

        public void Add(Appointment appointment)
        {
            List.Add(appointment);
            appointment.Model = _model;
            _model.OnChanged();
        }

        public void Remove(Appointment appointment)
        {
            if (List.Remove(appointment)) appointment.Model = null;
            _model.OnChanged();
        }
    }

    public class CalendarModel
    {
        public CalendarModel() { Appointments = new AppointmentCollection(this); }

        public AppointmentCollection Appointments { get; }

        internal event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        /// <summary>Appointments and recurring occurrences that overlap [from, to), by start.</summary>
        internal List<Appointment> InRange(DateTime from, DateTime to)
        {
            var result = new List<Appointment>();
            foreach (var a in Appointments.List)
            {
                if (a.StartTime < to && (a.EndTime > from || a.StartTime >= from)) result.Add(a);
                result.AddRange(a.Instances(from, to));
            }
            result.Sort((x, y) => x.StartTime != y.StartTime ? x.StartTime.CompareTo(y.StartTime) : y.EndTime.CompareTo(x.EndTime));
            return result;
        }
    }
}
