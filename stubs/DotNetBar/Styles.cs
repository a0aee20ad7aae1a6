// Stand-in for DevComponents DotNetBar (style objects, StyleManager, forms), written from the program's calls.
// Styles are plain property bags: the designers set them, the AdvTree reads TextColor/BackColor/Font.
// The stand-in's form (Office2007Form, base of OfficeForm and Office2007RibbonForm, from which most of the
// program's forms derive) also works around faults of Mono's Windows Forms that the data-entry forms meet:
//   - BindingSource.AddNew (the navigator's "add") leaves Position on the old row, so the new record's boxes
//     would edit that row: when a new row is added, the form's binding sources move to it; and when its edit
//     ends, a DataGridView shows it twice: the grid is redrawn;
//   - a CheckBox (or RadioButton) bound through CheckState (or Checked) to a bit column gets no conversion from True/False or
//     DBNull: its bindings convert True/False to Checked/Unchecked and DBNull to Indeterminate (Unchecked for
//     Checked), and back (Indeterminate to DBNull);
//   - a DateTimePicker bound to an empty (DBNull) date keeps the date it shows, as on .NET;
//   - a PictureBox bound to an empty (DBNull) picture column throws: Image's converter takes DBNull as no image;
//   - an empty box bound to a number or date column throws when written: it writes DBNull, as on .NET;
//   - a BindingSource whose source is another BindingSource loses its relation member while the designer's
//     code runs, and shows the parent rows: the relation is given back (see RestoreRelation);
//   - ContainerControl.Validate doesn't write the focused control's bindings, and ending the edit of a row doesn't
//     write the bindings of the row (as .NET's CurrencyManager does): Validate writes them, those of the row whose
//     control was changed since the binding last showed or wrote its value.
// They are also joined to MDI children of such a form (the main window) that derive from plain Form, whose Validate
// can't be replaced: there a bound control of a row being edited writes its value as soon as it changes.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public class Office2007Form : Form
    {
        /// <summary>
        /// Validates the focused control and writes its data bindings back to their source, as the
        /// program's save buttons expect (Mono's ContainerControl.Validate leaves the bindings unwritten).
        /// The save buttons then end the edit of their BindingSource, which on .NET writes every binding of
        /// the row being edited (Mono's CurrencyManager.EndCurrentEdit writes none): so the bindings of a
        /// row that is new or being edited, whose control was changed, are written here too.
        /// </summary>
        public new bool Validate()
        {
            bool valid = base.Validate();
            for (Control c = ActiveControl; c != null; c = (c as ContainerControl)?.ActiveControl)
            {
                foreach (Binding b in c.DataBindings) b.WriteValue();
            }
            var managers = new List<BindingManagerBase>();
            var controls = new Stack<Control>();
            controls.Push(this);
            while (controls.Count > 0)
            {
                Control c = controls.Pop();
                foreach (Control child in c.Controls) controls.Push(child);
                foreach (Binding b in c.DataBindings)
                {
                    if (b.BindingManagerBase != null && !managers.Contains(b.BindingManagerBase)) managers.Add(b.BindingManagerBase);
                }
            }
            foreach (BindingManagerBase manager in managers)
            {
                if (manager.Position < 0 || manager.Position >= manager.Count) continue;
                if (!(manager.Current is DataRowView row) || !(row.IsNew || row.IsEdit)) continue;
                // As .NET's Binding, a binding is written when its control was changed: a control that still shows what
                // its binding last gave it or took from it (else what the row holds) is left alone. With two boxes on one
                // column, the one the user or the code changed is the one written, not the other that still shows the old value.
                var shown = new Dictionary<Binding, string>();
                foreach (Binding b in manager.Bindings)
                {
                    string field = b.BindingMemberInfo.BindingField;
                    string[] last;
                    if (exchanged.TryGetValue(b, out last)) shown[b] = last[0];
                    else if (b.IsBinding && row.Row.Table.Columns.Contains(field)) shown[b] = Convert.ToString(row[field]);
                }
                foreach (Binding b in manager.Bindings)
                {
                    if (!b.IsBinding) continue;
                    string held;
                    PropertyDescriptor property = b.Control == null ? null : TypeDescriptor.GetProperties(b.Control)[b.PropertyName];
                    if (shown.TryGetValue(b, out held) && property != null && Convert.ToString(property.GetValue(b.Control)) == held) continue;
                    try { b.WriteValue(); }
                    catch (Exception e) when (e is FormatException || e is ArgumentException || e is InvalidCastException) { }   // left unwritten, as .NET leaves a value it can't parse
                }
            }
            return valid;
        }

        static readonly System.Runtime.CompilerServices.ConditionalWeakTable<Form, object> joined =
            new System.Runtime.CompilerServices.ConditionalWeakTable<Form, object>();

        /// <summary>Joins the Mono workarounds (see the top of this file) before the controls first show their data.</summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            JoinBindings(this);
            base.OnHandleCreated(e);
        }

        /// <summary>
        /// The main window's MDI children that derive from plain Form (Produtos, Documentos...) get the same
        /// workarounds when they are given their MDI parent, before they are shown.
        /// </summary>
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is MdiClient client)
                client.ControlAdded += (sender, added) => { if (added.Control is Form child) JoinBindings(child); };
        }

        static Office2007Form()
        {
            TypeDescriptor.AddAttributes(typeof(Image), new TypeConverterAttribute(typeof(ImageOrNullConverter)));
        }

        /// <summary>Image's converter, which also takes an empty (DBNull) picture column as no image.</summary>
        sealed class ImageOrNullConverter : ImageConverter
        {
            public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
            {
                return sourceType == typeof(DBNull) || base.CanConvertFrom(context, sourceType);
            }

            public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
            {
                return value is DBNull ? null : base.ConvertFrom(context, culture, value);
            }
        }

        static void JoinBindings(Form form)
        {
            object mark;
            if (joined.TryGetValue(form, out mark)) return;
            joined.Add(form, null);
            // The form's binding sources, and the fields that its controls show of each.
            var fields = new Dictionary<BindingSource, HashSet<string>>();
            var names = new Dictionary<BindingSource, string>();
            Func<object, HashSet<string>> of = source =>
            {
                var bs = source as BindingSource;
                if (bs == null) return new HashSet<string>();
                if (!fields.ContainsKey(bs)) fields[bs] = new HashSet<string>();
                return fields[bs];
            };
            for (Type t = form.GetType(); t != typeof(Office2007Form) && t != typeof(Form); t = t.BaseType)
            {
                foreach (FieldInfo f in t.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                {
                    if (typeof(BindingSource).IsAssignableFrom(f.FieldType) && f.GetValue(form) is BindingSource source)
                    {
                        of(source);
                        names[source] = f.Name;
                    }
                }
            }
            var controls = new Stack<Control>();
            controls.Push(form);
            while (controls.Count > 0)
            {
                Control c = controls.Pop();
                foreach (Control child in c.Controls) controls.Push(child);
                if (c is DataGridView grid)
                {
                    foreach (DataGridViewColumn column in grid.Columns)
                        if (!string.IsNullOrEmpty(column.DataPropertyName)) of(grid.DataSource).Add(column.DataPropertyName);
                }
                foreach (Binding b in c.DataBindings)
                {
                    of(b.DataSource).Add(b.BindingMemberInfo.BindingField);
                    b.Parse += Exchanged;
                    b.Parse += ParseEmpty;
                    if (!(form is Office2007Form)) WriteWhenChanged(b);
                    if ((c is CheckBox || c is RadioButton) && (b.PropertyName == "CheckState" || b.PropertyName == "Checked"))
                    {
                        b.Format += FormatCheck;
                        b.Parse += ParseCheck;
                    }
                    b.Format += Exchanged;
                    if (c is DateTimePicker && b.PropertyName == "Value")
                    {
                        b.Format += FormatDate;
                    }
                }
            }
            for (int pass = 0; pass < 2; pass++)   // a source chained to a chained one: after its parent
            {
                foreach (var source in fields)
                {
                    string name;
                    names.TryGetValue(source.Key, out name);
                    RestoreRelation(source.Key, source.Value, name);
                }
            }
            foreach (BindingSource bs in fields.Keys) bs.ListChanged += MoveToNewRow;
        }

        /// <summary>
        /// A binding source whose data source is another binding source, with a relation as its member, has lost
        /// that member (Mono drops it while the designer's code runs) and shares the other source's rows: it is given
        /// back the one relation of the other source's table whose child table has every field the form's controls
        /// show of it (or, when they show none, the table its designer name tells: "&lt;TABLE&gt;BindingSource").
        /// </summary>
        static void RestoreRelation(BindingSource bs, HashSet<string> shown, string name)
        {
            if (!(bs.DataSource is BindingSource parent) || !string.IsNullOrEmpty(bs.DataMember) || !(parent.List is DataView view)) return;
            string table = name == null ? "" : name.TrimStart('_').Replace("BindingSource", "").TrimEnd('0', '1', '2', '3', '4', '5', '6', '7', '8', '9');
            DataRelation match = null;
            foreach (DataRelation relation in view.Table.ChildRelations)
            {
                bool fits = shown.Count > 0
                    ? shown.All(field => relation.ChildTable.Columns.Contains(field))
                    : string.Equals(relation.ChildTable.TableName, table, StringComparison.OrdinalIgnoreCase);
                if (!fits) continue;
                if (match != null) return;
                match = relation;
            }
            if (match != null) bs.DataMember = match.RelationName;
        }

        static readonly System.Runtime.CompilerServices.ConditionalWeakTable<BindingSource, DataRow[]> added =
            new System.Runtime.CompilerServices.ConditionalWeakTable<BindingSource, DataRow[]>();

        /// <summary>
        /// A row added through the binding source becomes its current row. When that row's edit ends, Mono's
        /// DataGridView takes the list's second ItemAdded for one more row and shows it twice: the grid is
        /// redrawn from the list, on the same current row.
        /// </summary>
        static void MoveToNewRow(object sender, ListChangedEventArgs e)
        {
            var bs = (BindingSource)sender;
            if (e.ListChangedType != ListChangedType.ItemAdded || e.NewIndex < 0 || e.NewIndex >= bs.Count || !(bs[e.NewIndex] is DataRowView row)) return;
            DataRow[] last = added.GetValue(bs, key => new DataRow[1]);
            if (row.IsNew)
            {
                last[0] = row.Row;
                if (bs.Position != e.NewIndex) bs.Position = e.NewIndex;
            }
            else if (last[0] == row.Row)
            {
                last[0] = null;
                int position = bs.Position;
                bs.ResetBindings(false);
                if (position >= 0 && position < bs.Count) bs.Position = position;
            }
        }

        /// <summary>
        /// A plain Form's Validate can't be made to write the bindings (see Validate above): there, a control
        /// bound to a row that is new or being edited writes its value as soon as it changes.
        /// </summary>
        static void WriteWhenChanged(Binding b)
        {
            EventDescriptor changed = b.Control == null ? null : TypeDescriptor.GetEvents(b.Control)[b.PropertyName + "Changed"];
            if (changed == null || changed.EventType != typeof(EventHandler)) return;
            changed.AddEventHandler(b.Control, new EventHandler((sender, e) =>
            {
                BindingManagerBase manager = b.BindingManagerBase;
                if (!b.IsBinding || manager == null || manager.Position < 0 || manager.Position >= manager.Count) return;
                if (!(manager.Current is DataRowView row) || !(row.IsNew || row.IsEdit)) return;
                string field = b.BindingMemberInfo.BindingField;
                PropertyDescriptor property = TypeDescriptor.GetProperties(b.Control)[b.PropertyName];
                if (!row.Row.Table.Columns.Contains(field) || property == null) return;
                if (Convert.ToString(property.GetValue(b.Control)) == Convert.ToString(row[field])) return;
                try { b.WriteValue(); }
                catch (Exception ex) when (ex is FormatException || ex is ArgumentException || ex is InvalidCastException) { }
            }));
        }

        static readonly System.Runtime.CompilerServices.ConditionalWeakTable<Binding, string[]> exchanged =
            new System.Runtime.CompilerServices.ConditionalWeakTable<Binding, string[]>();

        /// <summary>
        /// Keeps, as text, the value a binding last gave its control (the row's, a check box's as its state; a date the row
        /// lacks stays empty, so that the date the picker keeps is written) or took from it (the control's).
        /// </summary>
        static void Exchanged(object sender, ConvertEventArgs e)
        {
            exchanged.GetValue((Binding)sender, key => new string[1])[0] = Convert.ToString(e.Value);
        }

        static void ParseEmpty(object sender, ConvertEventArgs e)
        {
            if (e.Value is string text && text.Trim().Length == 0 && e.DesiredType != typeof(string) && e.DesiredType != typeof(object))
                e.Value = DBNull.Value;
        }

        static void FormatCheck(object sender, ConvertEventArgs e)
        {
            bool? value;
            if (e.Value == null || e.Value is DBNull) value = null;
            else if (e.Value is bool || (e.Value is IConvertible && !(e.Value is string))) value = Convert.ToBoolean(e.Value);
            else return;
            if (e.DesiredType == typeof(CheckState))
                e.Value = value == null ? CheckState.Indeterminate : value.Value ? CheckState.Checked : CheckState.Unchecked;
            else if (e.DesiredType == typeof(bool))
                e.Value = value ?? false;
        }

        static void ParseCheck(object sender, ConvertEventArgs e)
        {
            if (e.Value is CheckState state && e.DesiredType == typeof(bool))
                e.Value = state == CheckState.Indeterminate ? (object)DBNull.Value : state == CheckState.Checked;
        }

        static void FormatDate(object sender, ConvertEventArgs e)
        {
            if ((e.Value == null || e.Value is DBNull) && e.DesiredType == typeof(DateTime))
                e.Value = ((Binding)sender).Control is DateTimePicker picker ? picker.Value : DateTime.Today;
        }
    }
    public class OfficeForm : Office2007Form { }
    public class Office2007RibbonForm : Office2007Form { }

    public class StyleManager : Component
    {
        public StyleManager(IContainer container) { container?.Add(this); }
        public eStyle ManagerStyle { get; set; }
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    public static class BarUtilities { public static bool UseTextRenderer { get; set; } }

    public class ElementStyle
    {
        public string Name { get; set; }
        public string Class { get; set; }
        public string Description { get; set; }
        public Font Font { get; set; }
        public eCornerType CornerType { get; set; }
        public int CornerDiameter { get; set; }
        public Color TextColor { get; set; }
        public Color TextShadowColor { get; set; }
        public Point TextShadowOffset { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public int BackColorGradientAngle { get; set; }
        public Color BorderColor { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public eColorSchemePart BorderColorSchemePart { get; set; }
        public eColorSchemePart TextColorSchemePart { get; set; }
        public eStyleBorderType BorderBottom { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public int BorderBottomWidth { get; set; }
        public int BorderLeftWidth { get; set; }
        public int BorderRightWidth { get; set; }
        public int BorderTopWidth { get; set; }
        public eStyleTextAlignment TextAlignment { get; set; }
        public eStyleTextAlignment TextLineAlignment { get; set; }
        public int PaddingBottom { get; set; }
        public int PaddingLeft { get; set; }
        public int PaddingRight { get; set; }
        public int PaddingTop { get; set; }
    }

    public class ElementStyleCollection : Collection<ElementStyle> { }

    public class ColorEx { public Color Color { get; set; } }
    public class ItemStyle { public ColorEx BackColor1 { get; } = new ColorEx(); }

    /// <summary>DotNetBar's own padding object (SuperTabControl.ItemPadding), not System.Windows.Forms.Padding.</summary>
    public class Padding
    {
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
    }

    public class RibbonLocalization
    {
        public string MaximizeRibbonText { get; set; }
        public string MinimizeRibbonText { get; set; }
        public string QatAddItemText { get; set; }
        public string QatCustomizeMenuLabel { get; set; }
        public string QatCustomizeText { get; set; }
        public string QatDialogAddButton { get; set; }
        public string QatDialogCancelButton { get; set; }
        public string QatDialogCaption { get; set; }
        public string QatDialogCategoriesLabel { get; set; }
        public string QatDialogOkButton { get; set; }
        public string QatDialogPlacementCheckbox { get; set; }
        public string QatDialogRemoveButton { get; set; }
        public string QatPlaceAboveRibbonText { get; set; }
        public string QatPlaceBelowRibbonText { get; set; }
        public string QatRemoveItemText { get; set; }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public class MetroColorGeneratorParameters
    {
        readonly Color canvasColor, baseColor;
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { this.canvasColor = canvasColor; this.baseColor = baseColor; }
    }
}
