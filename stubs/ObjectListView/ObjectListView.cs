// Stand-in for the ObjectListView list-view library in the locally modified fork that the program
// was built on (namespace FasTradeListview; the program's files also name it RenmeRioListview,
// which the VB projects map onto this namespace, see the README). No registry serves the fork.
// It holds only the members the program calls: a virtual-mode ListView that shows the model
// objects it is given (each column reads the field or property named by its AspectName), sorts
// them on a column click, filters them by text and by the values chosen for a column, keeps the
// checked and selected objects, and caches the list items it builds. Written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace FasTradeListview
{
    /// <summary>Tells a handler how many objects the list showed before and after a change.</summary>
    public class ItemsChangedEventArgs : EventArgs
    {
        public ItemsChangedEventArgs() { }

        public ItemsChangedEventArgs(int oldObjectCount, int newObjectCount)
        {
            OldObjectCount = oldObjectCount;
            NewObjectCount = newObjectCount;
        }

        public int OldObjectCount { get; }
        public int NewObjectCount { get; }
    }

    /// <summary>Text shown over the list; callers set its colour.</summary>
    public class TextAdornment
    {
        public string Text { get; set; } = "";
        public Color TextColor { get; set; } = Color.DarkBlue;
    }

    /// <summary>A group of rows; the list keeps whether it is collapsed.</summary>
    public class OLVGroup
    {
        public string Header { get; set; } = "";
        public bool Collapsed { get; set; }
    }

    /// <summary>A column that shows the field or property of the model named by AspectName.</summary>
    public class OLVColumn : ColumnHeader
    {
        public OLVColumn() { }

        public OLVColumn(string title, string aspectName)
        {
            Text = title;
            AspectName = aspectName;
        }

        public string AspectName { get; set; }

        /// <summary>Whether text filters look at this column.</summary>
        public bool Searchable { get; set; } = true;

        /// <summary>When not empty, only rows whose text in this column is one of these are shown.</summary>
        public IList ValuesChosenForFiltering { get; set; } = new ArrayList();

        public object GetValue(object model)
        {
            if (model == null || string.IsNullOrEmpty(AspectName)) return null;
            const BindingFlags flags = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.IgnoreCase;
            Type type = model.GetType();
            FieldInfo field = type.GetField(AspectName, flags);
            if (field != null) return field.GetValue(model);
            PropertyInfo property = type.GetProperty(AspectName, flags);
            if (property != null && property.GetIndexParameters().Length == 0) return property.GetValue(model, null);
            return null;
        }

        public string GetStringValue(object model)
        {
            object value = GetValue(model);
            return value == null ? "" : Convert.ToString(value);
        }
    }

    /// <summary>A list item that knows the model object it shows.</summary>
    public class OLVListItem : ListViewItem
    {
        public OLVListItem(object rowObject)
        {
            RowObject = rowObject;
        }

        public object RowObject { get; set; }

        /// <summary>The sub-item at the column index, or null past the last.</summary>
        public ListViewSubItem GetSubItem(int index)
        {
            return index >= 0 && index < SubItems.Count ? SubItems[index] : null;
        }
    }

    /// <summary>Keeps the rows where a searchable column starts with (or contains) one of the texts.</summary>
    public class TextMatchFilter
    {
        private readonly ObjectListView listView;
        private readonly string[] texts;
        private readonly bool prefixOnly;

        public TextMatchFilter(ObjectListView olv, string text) : this(olv, new[] { text }, false) { }

        private TextMatchFilter(ObjectListView olv, string[] texts, bool prefixOnly)
        {
            listView = olv;
            this.texts = texts ?? new string[0];
            this.prefixOnly = prefixOnly;
        }

        public static TextMatchFilter Prefix(ObjectListView olv, params string[] texts)
        {
            return new TextMatchFilter(olv, texts, true);
        }

        public bool Filter(object model)
        {
            foreach (ColumnHeader header in listView.Columns)
            {
                var column = header as OLVColumn;
                if (column == null || !column.Searchable) continue;
                string value = column.GetStringValue(model);
                foreach (string text in texts)
                {
                    if (string.IsNullOrEmpty(text)) continue;
                    if (prefixOnly ? value.StartsWith(text, StringComparison.OrdinalIgnoreCase)
                                   : value.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0)
                        return true;
                }
            }
            return false;
        }
    }

    /// <summary>
    /// The models of a list: all of them, and the ones shown after filtering and sorting.
    /// </summary>
    public class FastObjectListDataSource
    {
        private readonly ObjectListView listView;
        internal readonly ArrayList AllObjects = new ArrayList();
        internal ArrayList ShownObjects = new ArrayList();
        internal List<TextMatchFilter> TextFilters = new List<TextMatchFilter>();

        public FastObjectListDataSource(ObjectListView olv)
        {
            listView = olv;
        }

        public bool HasFilter
        {
            get
            {
                if (TextFilters.Count > 0) return true;
                foreach (ColumnHeader header in listView.Columns)
                    if (header is OLVColumn column && column.ValuesChosenForFiltering != null && column.ValuesChosenForFiltering.Count > 0)
                        return true;
                return false;
            }
        }

        /// <summary>Whether the model passes every text filter and every column's chosen values.</summary>
        public bool CheckFilter(object model)
        {
            foreach (TextMatchFilter filter in TextFilters)
                if (!filter.Filter(model)) return false;
            foreach (ColumnHeader header in listView.Columns)
            {
                var column = header as OLVColumn;
                if (column == null || column.ValuesChosenForFiltering == null || column.ValuesChosenForFiltering.Count == 0) continue;
                string value = column.GetStringValue(model).Trim();
                bool found = false;
                foreach (object chosen in column.ValuesChosenForFiltering)
                    if (string.Equals(Convert.ToString(chosen).Trim(), value, StringComparison.OrdinalIgnoreCase)) { found = true; break; }
                if (!found) return false;
            }
            return true;
        }

        /// <summary>Filters all models, then sorts them by the list's sort column.</summary>
        internal void Rebuild()
        {
            var shown = new ArrayList();
            foreach (object model in AllObjects)
                if (CheckFilter(model)) shown.Add(model);
            ShownObjects = shown;
            Sort();
        }

        /// <summary>
        /// Sorts the shown models by the sort column. With a totals row, the last row stays last.
        /// </summary>
        internal void Sort()
        {
            OLVColumn column = listView.LastSortColumn;
            if (column == null || listView.LastSortOrder == SortOrder.None) return;
            int count = ShownObjects.Count;
            if (listView.IsTotalIncluded && count > 0) count--;
            if (count < 2) return;
            int direction = listView.LastSortOrder == SortOrder.Descending ? -1 : 1;
            var models = new List<object>();
            for (int i = 0; i < count; i++) models.Add(ShownObjects[i]);
            var keyed = new List<KeyValuePair<int, object>>();
            for (int i = 0; i < models.Count; i++) keyed.Add(new KeyValuePair<int, object>(i, models[i]));
            keyed.Sort((a, b) =>
            {
                int result = CompareValues(column.GetValue(a.Value), column.GetValue(b.Value)) * direction;
                return result != 0 ? result : a.Key.CompareTo(b.Key);
            });
            for (int i = 0; i < count; i++) ShownObjects[i] = keyed[i].Value;
        }

        private static int CompareValues(object x, object y)
        {
            if (x == null || x is DBNull) return (y == null || y is DBNull) ? 0 : -1;
            if (y == null || y is DBNull) return 1;
            if (x.GetType() == y.GetType() && x is IComparable comparable) return comparable.CompareTo(y);
            string xs = Convert.ToString(x), ys = Convert.ToString(y);
            if (double.TryParse(xs, out double xd) && double.TryParse(ys, out double yd)) return xd.CompareTo(yd);
            return string.Compare(xs, ys, StringComparison.CurrentCultureIgnoreCase);
        }
    }

    /// <summary>
    /// The rows of an object list. The list is virtual, so clearing or removing rows removes their
    /// objects, and walking the rows walks the rows shown.
    /// </summary>
    public class ObjectListViewItemCollection : ListView.ListViewItemCollection
    {
        private readonly ObjectListView owner;

        public ObjectListViewItemCollection(ObjectListView owner) : base(owner)
        {
            this.owner = owner;
        }

        public override void Clear()
        {
            owner.ClearObjects();
        }

        public override void RemoveAt(int index)
        {
            owner.RemoveObjectAt(index);
        }

        public override void Remove(ListViewItem item)
        {
            if (item is OLVListItem row) owner.RemoveObject(row.RowObject);
        }

        public new IEnumerator GetEnumerator()
        {
            for (int i = 0; i < owner.GetItemCount(); i++) yield return owner.GetItem(i);
        }
    }

    /// <summary>
    /// A list view over model objects. It runs in virtual mode: the rows are built from the shown
    /// models when the control asks for them.
    /// </summary>
    public class ObjectListView : ListView, ISupportInitialize
    {
        public enum ColumnSelectBehaviour
        {
            None,
            InlineMenu
        }

        /// <summary>The fork's list-wide colour settings, set by the program's settings screens.</summary>
        public static bool UseColor { get; set; }
        public static object ListColorController { get; set; }
        public static bool IsChangeColorSetting { get; set; }

        private readonly FastObjectListDataSource dataSource;
        private readonly HashSet<object> checkedObjects = new HashSet<object>();
        private bool initializing;
        private readonly ObjectListViewItemCollection items;

        public ObjectListView()
        {
            dataSource = new FastObjectListDataSource(this);
            items = new ObjectListViewItemCollection(this);
            VirtualMode = true;
            View = View.Details;
            OverlayText = new TextAdornment();
        }

        public event EventHandler<ItemsChangedEventArgs> ItemsChanged;
        public event EventHandler<ScrollEventArgs> Scroll;

        internal FastObjectListDataSource DataSource => dataSource;

        public new ObjectListViewItemCollection Items => items;

        public TextAdornment OverlayText { get; set; }
        public bool ShowCommandMenuOnRightClick { get; set; }
        public bool ShowFilterMenuOnRightClick { get; set; }
        public bool SelectColumnsOnRightClick { get; set; }
        public ColumnSelectBehaviour SelectColumnsOnRightClickBehaviour { get; set; }
        public bool SelectColumnsMenuStaysOpen { get; set; }
        public bool SelectAllOnControlA { get; set; } = true;
        public bool ShowImagesOnSubItems { get; set; }
        public bool UseFiltering { get; set; }
        public bool IsCollapsed { get; set; }
        public bool IsSkipOverrideBackColor { get; set; }
        public bool IsSkipOverrideFont { get; set; }
        public bool IsSkipOverrideForeColor { get; set; }
        public Font OverriddeFont { get; set; }

        /// <summary>Whether the last row is a totals row, which sorting leaves at the bottom.</summary>
        public bool IsTotalIncluded { get; set; }

        public IList<OLVGroup> OLVGroups { get; } = new List<OLVGroup>();

        public OLVColumn LastSortColumn { get; private set; }
        public SortOrder LastSortOrder { get; private set; } = SortOrder.None;

        private bool filteringOn;

        /// <summary>Whether filtering is switched on (the books' Ctrl+F) or a filter is in effect;
        /// switching it off drops every filter.</summary>
        public bool Filtered
        {
            get { return filteringOn || dataSource.HasFilter; }
            set
            {
                filteringOn = value;
                if (!value && dataSource.HasFilter) ResetColumnFiltering();
            }
        }

        /// <summary>The most rows that a filter pass handles at once, as the books set it.</summary>
        public int setTimeOut { get; set; }

        /// <summary>The window that takes the filter row's Tab key: the list itself.</summary>
        public IntPtr handleForTab => Handle;

        public bool UseHotItem { get; set; }
        public bool UseTranslucentHotItem { get; set; }

        /// <summary>True while the shown rows are being rebuilt by a filter.</summary>
        public bool IsFiltering { get; private set; }

        #region Objects

        public IEnumerable Objects
        {
            get { return (ArrayList)dataSource.AllObjects.Clone(); }
            set { SetObjects(value); }
        }

        public IEnumerable FilteredObjects => (ArrayList)dataSource.ShownObjects.Clone();

        /// <summary>Shows a copy of the given objects, replacing the ones shown before.</summary>
        public virtual void SetObjects(IEnumerable collection)
        {
            int before = GetItemCount();
            dataSource.AllObjects.Clear();
            checkedObjects.Clear();
            if (collection != null)
                foreach (object model in collection) dataSource.AllObjects.Add(model);
            BuildList(false);
            OnItemsChanged(new ItemsChangedEventArgs(before, GetItemCount()));
        }

        /// <summary>Adds a model at the top; it is shown when it passes the filter.</summary>
        public virtual void AddObject(object model)
        {
            if (model == null) return;
            int before = GetItemCount();
            dataSource.AllObjects.Insert(0, model);
            if (dataSource.CheckFilter(model))
            {
                dataSource.ShownObjects.Insert(0, model);
                UpdateVirtualListSize();
            }
            OnItemsChanged(new ItemsChangedEventArgs(before, GetItemCount()));
        }

        public virtual void AddObjects(ICollection models)
        {
            if (models == null) return;
            foreach (object model in models) AddObject(model);
        }

        public virtual void RemoveObject(object model)
        {
            int before = GetItemCount();
            dataSource.AllObjects.Remove(model);
            dataSource.ShownObjects.Remove(model);
            checkedObjects.Remove(model);
            UpdateVirtualListSize();
            ClearCache();
            OnItemsChanged(new ItemsChangedEventArgs(before, GetItemCount()));
        }

        public virtual void RemoveObjects(ICollection models)
        {
            if (models == null) return;
            foreach (object model in new ArrayList(models)) RemoveObject(model);
        }

        /// <summary>Removes the model shown at the given row.</summary>
        public virtual void RemoveObjectAt(int index)
        {
            object model = GetModelObject(index);
            if (model != null) RemoveObject(model);
        }

        public virtual void ClearObjects()
        {
            SetObjects(null);
        }

        /// <summary>Removes the columns and the objects (ListView.Clear clears items a virtual list has not).</summary>
        public new void Clear()
        {
            ClearObjects();
            Columns.Clear();
        }

        /// <summary>Filters and sorts the models again and redraws the list.</summary>
        public virtual void BuildList(bool shouldPreserveState)
        {
            object selected = shouldPreserveState ? SelectedObject : null;
            dataSource.Rebuild();
            ClearCache();
            UpdateVirtualListSize();
            if (selected != null) SelectedObject = selected;
            Invalidate();
        }

        public void BuildList()
        {
            BuildList(true);
        }

        /// <summary>The number of rows shown.</summary>
        public virtual int GetItemCount()
        {
            return dataSource.ShownObjects.Count;
        }

        /// <summary>The model shown at a row, or Nothing.</summary>
        public virtual object GetModelObject(int index)
        {
            ArrayList shown = dataSource.ShownObjects;
            return index >= 0 && index < shown.Count ? shown[index] : null;
        }

        public OLVListItem GetItem(int index)
        {
            return index >= 0 && index < GetItemCount() ? (OLVListItem)Items[index] : null;
        }

        /// <summary>Builds the list item of a model: one sub-item per column.</summary>
        public virtual OLVListItem MakeListViewItem(object model)
        {
            var item = new OLVListItem(model);
            for (int i = 0; i < Columns.Count; i++)
            {
                var column = Columns[i] as OLVColumn;
                string text = column == null ? "" : column.GetStringValue(model);
                if (i == 0) item.Text = text; else item.SubItems.Add(text);
            }
            if (CheckBoxes) item.Checked = checkedObjects.Contains(model);
            return item;
        }

        /// <summary>Builds the list item of the row shown at the given index.</summary>
        public virtual OLVListItem MakeListViewItem(int index)
        {
            return MakeListViewItem(GetModelObject(index));
        }

        protected void UpdateVirtualListSize()
        {
            if (initializing) return;
            int count = GetItemCount();
            if (VirtualListSize != count) VirtualListSize = count;
        }

        protected virtual void OnItemsChanged(ItemsChangedEventArgs e)
        {
            ItemsChanged?.Invoke(this, e);
        }

        #endregion

        #region Selection and check boxes

        public object SelectedObject
        {
            get { return SelectedIndices.Count > 0 ? GetModelObject(SelectedIndices[0]) : null; }
            set
            {
                SelectedIndices.Clear();
                int index = dataSource.ShownObjects.IndexOf(value);
                if (index >= 0)
                {
                    SelectedIndices.Add(index);
                    EnsureVisible(index);
                }
            }
        }

        public IList SelectedObjects
        {
            get
            {
                var list = new ArrayList();
                foreach (int index in SelectedIndices) list.Add(GetModelObject(index));
                return list;
            }
        }

        /// <summary>The index of the first selected row, or -1; setting it selects that row alone.</summary>
        public int SelectedIndex
        {
            get { return SelectedIndices.Count > 0 ? SelectedIndices[0] : -1; }
            set { SelectedIndices.Clear(); if (value >= 0) SelectedIndices.Add(value); }
        }

        public OLVListItem SelectedItem => SelectedIndices.Count > 0 ? GetItem(SelectedIndices[0]) : null;

        /// <summary>Selects (or unselects) the row and gives it the focus.</summary>
        public void SetFocusNSelection(int index, bool value)
        {
            if (index < 0 || index >= GetItemCount()) return;
            ListViewItem item = Items[index];
            item.Selected = value;
            item.Focused = value;
        }

        public IList CheckedObjects
        {
            get { return new ArrayList(new List<object>(checkedObjects)); }
            set
            {
                checkedObjects.Clear();
                if (value != null) foreach (object model in value) checkedObjects.Add(model);
                ClearCache();
                Invalidate();
            }
        }

        public bool IsChecked(object model)
        {
            return model != null && checkedObjects.Contains(model);
        }

        public void CheckObject(object model)
        {
            SetChecked(model, true);
        }

        public void UncheckObject(object model)
        {
            SetChecked(model, false);
        }

        public void ToggleCheckObject(object model)
        {
            SetChecked(model, !IsChecked(model));
        }

        private void SetChecked(object model, bool value)
        {
            if (model == null) return;
            if (value) checkedObjects.Add(model); else checkedObjects.Remove(model);
            int index = dataSource.ShownObjects.IndexOf(model);
            if (index >= 0)
            {
                ClearCache();
                RedrawItems(index, index, true);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (CheckBoxes && e.Button == MouseButtons.Left)
            {
                ListViewHitTestInfo hit = HitTest(e.Location);
                if (hit.Item != null && hit.Location == ListViewHitTestLocations.StateImage)
                    ToggleCheckObject(GetModelObject(hit.Item.Index));
            }
            base.OnMouseDown(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (SelectAllOnControlA && e.Control && e.KeyCode == Keys.A && MultiSelect)
            {
                for (int i = 0; i < GetItemCount(); i++) SelectedIndices.Add(i);
                e.Handled = true;
            }
            base.OnKeyDown(e);
        }

        #endregion

        #region Sorting, filtering and searching

        /// <summary>A click on a column sorts by it; a second click reverses the order.</summary>
        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            base.OnColumnClick(e);
            var column = Columns[e.Column] as OLVColumn;
            if (column == null) return;
            SortOrder order = column == LastSortColumn && LastSortOrder == SortOrder.Ascending
                ? SortOrder.Descending : SortOrder.Ascending;
            Sort(column, order);
        }

        public void Sort(OLVColumn column, SortOrder order)
        {
            LastSortColumn = column;
            LastSortOrder = order;
            dataSource.Sort();
            ClearCache();
            Invalidate();
        }

        public void Sort(OLVColumn column)
        {
            Sort(column, column == LastSortColumn && LastSortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending);
        }

        /// <summary>Shows only the rows that pass the given text filters and the columns' chosen values.</summary>
        public void UpdateColumnFiltering(params TextMatchFilter[] filters)
        {
            dataSource.TextFilters = new List<TextMatchFilter>();
            if (filters != null)
                foreach (TextMatchFilter filter in filters)
                    if (filter != null) dataSource.TextFilters.Add(filter);
            ApplyFilter();
        }

        public void UpdateColumnFiltering()
        {
            ApplyFilter();
        }

        /// <summary>Drops every filter, so all rows show again.</summary>
        public void ResetColumnFiltering()
        {
            foreach (ColumnHeader header in Columns)
                if (header is OLVColumn column) column.ValuesChosenForFiltering = new ArrayList();
            dataSource.TextFilters = new List<TextMatchFilter>();
            ApplyFilter();
        }

        private void ApplyFilter()
        {
            int before = GetItemCount();
            IsFiltering = true;
            try
            {
                BuildList(true);
            }
            finally
            {
                IsFiltering = false;
            }
            OnItemsChanged(new ItemsChangedEventArgs(before, GetItemCount()));
        }

        /// <summary>The index of the column whose header is the given text, or -999.</summary>
        public int GetColumnIndex(string columnHeader)
        {
            if (string.IsNullOrWhiteSpace(columnHeader)) return -999;
            for (int i = 0; i < Columns.Count; i++)
                if (string.Equals(Columns[i].Text.Trim(), columnHeader.Trim(), StringComparison.OrdinalIgnoreCase))
                    return i;
            return -999;
        }

        /// <summary>The first shown row from first to last whose text in the column starts with the text, or -1.</summary>
        public int FindMatchInRange(string text, int first, int last, OLVColumn column)
        {
            int[] matches = FindMatches(dataSource.ShownObjects, text, first, last, column, true);
            return matches.Length > 0 ? matches[0] : -1;
        }

        public int[] FindMatchsInRange(string text, int first, int last, OLVColumn column)
        {
            return FindMatches(dataSource.ShownObjects, text, first, last, column, false);
        }

        protected static int[] FindMatches(ArrayList models, string text, int first, int last, OLVColumn column, bool firstOnly)
        {
            var found = new List<int>();
            if (column == null || text == null) return found.ToArray();
            last = Math.Min(last, models.Count - 1);
            for (int i = Math.Max(first, 0); i <= last; i++)
            {
                if (column.GetStringValue(models[i]).StartsWith(text, StringComparison.CurrentCultureIgnoreCase))
                {
                    found.Add(i);
                    if (firstOnly) break;
                }
            }
            return found.ToArray();
        }

        #endregion

        #region Virtual items

        public virtual void ClearCache()
        {
        }

        protected override void OnRetrieveVirtualItem(RetrieveVirtualItemEventArgs e)
        {
            e.Item = GetVirtualItem(e.ItemIndex);
            base.OnRetrieveVirtualItem(e);
        }

        protected virtual OLVListItem GetVirtualItem(int index)
        {
            return MakeListViewItem(index);
        }

        protected override void WndProc(ref Message m)
        {
            const int WM_HSCROLL = 0x114, WM_VSCROLL = 0x115;
            base.WndProc(ref m);
            if (m.Msg == WM_HSCROLL || m.Msg == WM_VSCROLL)
                Scroll?.Invoke(this, new ScrollEventArgs(ScrollEventType.EndScroll, 0,
                    m.Msg == WM_HSCROLL ? ScrollOrientation.HorizontalScroll : ScrollOrientation.VerticalScroll));
        }

        void ISupportInitialize.BeginInit()
        {
            initializing = true;
        }

        void ISupportInitialize.EndInit()
        {
            initializing = false;
            UpdateVirtualListSize();
        }

        #endregion
    }

    /// <summary>
    /// An object list that keeps the list items of the rows last asked for (the cache window from
    /// IndexOfFirstCachedItem), so that a row is built once until it changes.
    /// </summary>
    public class VirtualObjectListView : ObjectListView
    {
        protected ArrayList myListViewItemHash = new ArrayList();
        protected OLVListItem lastRetrieveVirtualItem;
        protected int lastRetrieveVirtualItemIndex = -1;

        public int IndexOfFirstCachedItem { get; protected set; }
        public int CacheLength { get; protected set; }

        public FastObjectListDataSource VirtualListDataSource => DataSource;

        /// <summary>The number of models, the ones hidden by the filter included.</summary>
        public int GetFullListCount()
        {
            return DataSource.AllObjects.Count;
        }

        /// <summary>The model at a position of the full list (filter and sort left aside).</summary>
        public object GetModelObjectNew(int index)
        {
            ArrayList all = DataSource.AllObjects;
            return index >= 0 && index < all.Count ? all[index] : null;
        }

        public OLVListItem MakeListViewItemNew(int index)
        {
            return MakeListViewItem(GetModelObjectNew(index));
        }

        public int FindMatchInRangeNew(string text, int first, int last, OLVColumn column)
        {
            int[] matches = FindMatches(DataSource.AllObjects, text, first, last, column, true);
            return matches.Length > 0 ? matches[0] : -1;
        }

        public int[] FindMatchsInRangeNew(string text, int first, int last, OLVColumn column)
        {
            return FindMatches(DataSource.AllObjects, text, first, last, column, false);
        }

        /// <summary>Starts an empty cache window at the top of the list.</summary>
        public void InitializeCache()
        {
            lock (myListViewItemHash)
            {
                myListViewItemHash.Clear();
                IndexOfFirstCachedItem = 0;
                CacheLength = 0;
                lastRetrieveVirtualItem = null;
                lastRetrieveVirtualItemIndex = -1;
            }
        }

        public override void ClearCache()
        {
            lock (myListViewItemHash)
            {
                myListViewItemHash.Clear();
                lastRetrieveVirtualItem = null;
                lastRetrieveVirtualItemIndex = -1;
            }
        }

        protected override void OnCacheVirtualItems(CacheVirtualItemsEventArgs e)
        {
            base.OnCacheVirtualItems(e);
            lock (myListViewItemHash)
            {
                myListViewItemHash.Clear();
                IndexOfFirstCachedItem = e.StartIndex;
                CacheLength = e.EndIndex - e.StartIndex;
                for (int i = e.StartIndex; i <= e.EndIndex && i < GetItemCount(); i++)
                    myListViewItemHash.Add(MakeListViewItem(i));
            }
        }

        /// <summary>
        /// Answers from the cache when it holds the row for the model now shown there; else builds it.
        /// </summary>
        protected override OLVListItem GetVirtualItem(int index)
        {
            object model = GetModelObject(index);
            if (index == lastRetrieveVirtualItemIndex && lastRetrieveVirtualItem != null && lastRetrieveVirtualItem.RowObject == model)
                return lastRetrieveVirtualItem;
            OLVListItem item = null;
            lock (myListViewItemHash)
            {
                int slot = index - IndexOfFirstCachedItem;
                if (slot >= 0 && slot < myListViewItemHash.Count)
                {
                    item = myListViewItemHash[slot] as OLVListItem;
                    if (item == null || item.RowObject != model)
                    {
                        item = MakeListViewItem(model);
                        myListViewItemHash[slot] = item;
                    }
                }
            }
            if (item == null) item = MakeListViewItem(model);
            lastRetrieveVirtualItem = item;
            lastRetrieveVirtualItemIndex = index;
            return item;
        }
    }

    /// <summary>The virtual object list the program's grids derive from.</summary>
    public class FastObjectListView : VirtualObjectListView
    {
    }
}
