// Stand-in for the CAD program's API (Autodesk Revit), namespace Autodesk.Revit.DB: an in-memory
// document of elements with ids, categories, names and parameters, transactions that roll back,
// element filters and collectors, drafting views with linked or imported DWG files, and schedules.
// Only what the PeldaLio add-in and its host example call is declared.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public enum BuiltInCategory
    {
        INVALID = -1,
        OST_MechanicalEquipment = -1001,
        OST_DuctTerminal = -1002,
        OST_DuctAccessory = -1003,
        OST_PipeAccessory = -1004,
        OST_MEPSpaces = -1005,
        OST_ProjectInformation = -1006,
        OST_Views = -1007,
        OST_Schedules = -1008,
    }

    public enum BuiltInParameter
    {
        INVALID = -1,
        DOOR_NUMBER = -2001,
        ROOM_NUMBER = -2002,
        ROOM_NAME = -2003,
        ALL_MODEL_INSTANCE_COMMENTS = -2004,
        ELEM_TYPE_PARAM = -2005,
    }

    public enum StorageType { None, Integer, Double, String, ElementId }

    public enum ViewFamily { Drafting = 108, Schedule = 111 }

    public enum TransactionStatus { Uninitialized, Started, RolledBack, Committed, Error }

    public class ElementId : IEquatable<ElementId>
    {
        public static readonly ElementId InvalidElementId = new ElementId(-1);
        public ElementId(int id) { IntegerValue = id; }
        public ElementId(BuiltInParameter parameter) : this((int)parameter) { }
        public int IntegerValue { get; }
        public bool Equals(ElementId other) { return other is object && other.IntegerValue == IntegerValue; }
        public override bool Equals(object obj) { return Equals(obj as ElementId); }
        public override int GetHashCode() { return IntegerValue; }
        public override string ToString() { return IntegerValue.ToString(); }
        public static bool operator ==(ElementId a, ElementId b) { return a is null ? b is null : a.Equals(b); }
        public static bool operator !=(ElementId a, ElementId b) { return !(a == b); }
    }

    /// <summary>The elements a command may highlight on failure; the add-in only passes it on.</summary>
    public class ElementSet : IEnumerable
    {
        /// <summary>
        /// This stub enumerates as empty and has no way to add to it; Revit's ElementSet holds the
        /// elements inserted into it.
        /// </summary>
        public IEnumerator GetEnumerator() { yield break; }
    }

    public class Category
    {
        public Category(BuiltInCategory category, string name)
        {
            Id = new ElementId((int)category);
            Name = name;
        }

        /// <summary>A category of its own, as an imported drawing gets.</summary>
        public Category(string name)
        {
            Id = new ElementId(-100000 - Math.Abs(name.GetHashCode() % 100000));
            Name = name;
        }

        public ElementId Id { get; }
        public string Name { get; }
    }

    /// <summary>
    /// The document's elements. Every change made while a transaction runs is logged, so that a
    /// rollback restores the document as it was.
    /// </summary>
    public class Document
    {
        readonly List<Element> m_Elements = new List<Element>();
        readonly Dictionary<string, ElementId> m_ParameterIds = new Dictionary<string, ElementId>();
        readonly Dictionary<ElementId, string> m_ParameterNames = new Dictionary<ElementId, string>();
        int m_NextId = 1;
        internal Transaction ActiveTransaction;

        /// <summary>A new document holds the view family type its drafting views are made from.</summary>
        public Document()
        {
            ParameterBindings = new BindingMap(this);
            Add(new ViewFamilyType(ViewFamily.Drafting) { Name = "Drafting View" });
        }

        public BindingMap ParameterBindings { get; }

        public T Add<T>(T element) where T : Element
        {
            element.Document = this;
            element.Id = new ElementId(m_NextId++);
            m_Elements.Add(element);
            Changed(() => m_Elements.Remove(element));
            return element;
        }

        public Element GetElement(ElementId id)
        {
            return m_Elements.FirstOrDefault(e => e.Id == id);
        }

        /// <summary>Deletes the element and the elements its view owns.</summary>
        public ICollection<ElementId> Delete(ElementId id)
        {
            var element = GetElement(id);
            if (element == null)
                throw new Exceptions.ArgumentException("The element does not exist in the document.");
            var deleted = m_Elements.Where(e => e == element || e.OwnerViewId == id).ToList();
            foreach (var e in deleted)
            {
                int index = m_Elements.IndexOf(e);
                m_Elements.RemoveAt(index);
                Changed(() => m_Elements.Insert(index, e));
            }
            return deleted.Select(e => e.Id).ToList();
        }

        /// <summary>Links the DWG file into the view: the view shows it, and it stays a reference.</summary>
        public bool Link(string file, DWGImportOptions options, View view, out ElementId elementId)
        {
            // The DWGImportOptions argument is ignored here, and the class is empty; in Revit the
            // options set such things as units and placement of the linked or imported drawing.
            elementId = AddImport(file, view, true).Id;
            return true;
        }

        /// <summary>Imports the DWG file into the view as part of the model.</summary>
        public bool Import(string file, DWGImportOptions options, View view, out ElementId elementId)
        {
            elementId = AddImport(file, view, false).Id;
            return true;
        }

        ImportInstance AddImport(string file, View view, bool isLinked)
        {
            if (!File.Exists(file))
                throw new Exceptions.ArgumentException("The file does not exist: " + file);
            return Add(new ImportInstance(file, isLinked, view.Id));
        }

        internal IEnumerable<Element> Elements { get { return m_Elements.ToList(); } }

        /// <summary>The id standing for a parameter in schedules, one per shared GUID or name.</summary>
        internal ElementId ParameterId(string key, string name)
        {
            if (!m_ParameterIds.TryGetValue(key, out var id))
            {
                id = new ElementId(m_NextId++);
                m_ParameterIds[key] = id;
                m_ParameterNames[id] = name;
            }
            return id;
        }

        internal string ParameterName(ElementId id)
        {
            if (m_ParameterNames.TryGetValue(id, out var name))
                return name;
            if (Enum.IsDefined(typeof(BuiltInParameter), id.IntegerValue))
                return ((BuiltInParameter)id.IntegerValue).ToString();
            throw new Exceptions.ArgumentException("The id is no parameter of the document.");
        }

        /// <summary>Logs how to undo a change made inside the running transaction.</summary>
        internal void Changed(Action undo)
        {
            // With no transaction running, the change stays applied and is simply not logged. This
            // stub therefore lets the document be modified outside a transaction, where Revit
            // throws; the tests delete an element this way.
            ActiveTransaction?.Undo.Add(undo);
        }
    }

    public class Transaction : IDisposable
    {
        readonly Document m_Document;
        internal readonly List<Action> Undo = new List<Action>();

        public Transaction(Document document, string name)
        {
            m_Document = document;
            Name = name;
        }

        public string Name { get; }
        public TransactionStatus Status { get; private set; } = TransactionStatus.Uninitialized;

        public TransactionStatus Start()
        {
            if (m_Document.ActiveTransaction != null)
                throw new InvalidOperationException("A transaction is already running.");
            m_Document.ActiveTransaction = this;
            Status = TransactionStatus.Started;
            return Status;
        }

        public TransactionStatus Commit()
        {
            End(TransactionStatus.Committed);
            return Status;
        }

        public TransactionStatus RollBack()
        {
            for (int i = Undo.Count - 1; i >= 0; i--)
                Undo[i]();
            End(TransactionStatus.RolledBack);
            return Status;
        }

        void End(TransactionStatus status)
        {
            if (Status != TransactionStatus.Started)
                throw new InvalidOperationException("The transaction has not been started.");
            Undo.Clear();
            m_Document.ActiveTransaction = null;
            Status = status;
        }

        /// <summary>A transaction left running is rolled back.</summary>
        public void Dispose()
        {
            if (Status == TransactionStatus.Started)
                RollBack();
        }
    }

    public class Element
    {
        readonly List<Parameter> m_Parameters = new List<Parameter>();
        string m_Name = "";

        public Document Document { get; internal set; }
        public ElementId Id { get; internal set; } = ElementId.InvalidElementId;
        public string UniqueId { get { return string.Format("{0}-{1:x8}", Guid.Empty, Id.IntegerValue); } }
        public Category Category { get; set; }
        public ElementId OwnerViewId { get; set; } = ElementId.InvalidElementId;

        public virtual string Name
        {
            get { return m_Name; }
            set
            {
                string old = m_Name;
                m_Name = value;
                Document?.Changed(() => m_Name = old);
            }
        }

        public IEnumerable<Parameter> Parameters { get { return m_Parameters; } }

        public Parameter AddParameter(Parameter parameter)
        {
            parameter.Element = this;
            m_Parameters.Add(parameter);
            Document?.Changed(() => m_Parameters.Remove(parameter));
            return parameter;
        }

        public Parameter get_Parameter(BuiltInParameter parameter)
        {
            return m_Parameters.FirstOrDefault(p => p.BuiltIn == parameter);
        }

        public Parameter get_Parameter(Guid guid)
        {
            return m_Parameters.FirstOrDefault(p => p.GUID == guid);
        }

        public Parameter LookupParameter(string name)
        {
            return m_Parameters.FirstOrDefault(p => p.Definition.Name == name);
        }
    }

    public class ElementType : Element { }

    public class Family : Element { }

    public class FamilySymbol : ElementType
    {
        public Family Family { get; set; }
    }

    public class FamilyInstance : Element
    {
        public FamilySymbol Symbol { get; set; }

        /// <summary>An instance is named by its type.</summary>
        public override string Name
        {
            get { return Symbol != null ? Symbol.Name : base.Name; }
            set { base.Name = value; }
        }
    }

    public class Definition
    {
        public Definition(string name) { Name = name; }
        public string Name { get; }
    }

    public class Parameter
    {
        object m_Value;

        /// <summary>A built-in parameter.</summary>
        public Parameter(BuiltInParameter parameter, object value) : this(new Definition(parameter.ToString()), value)
        {
            BuiltIn = parameter;
        }

        /// <summary>A shared parameter, known by the GUID of its definition.</summary>
        public Parameter(ExternalDefinition definition, object value) : this((Definition)definition, value)
        {
            GUID = definition.GUID;
            StorageType = definition.StorageType;
        }

        /// <summary>A project parameter, known by its name.</summary>
        public Parameter(Definition definition, object value)
        {
            Definition = definition;
            m_Value = value;
            StorageType = value is double ? StorageType.Double : value is int ? StorageType.Integer
                : value is ElementId ? StorageType.ElementId : StorageType.String;
        }

        public Element Element { get; internal set; }
        public Definition Definition { get; }
        public BuiltInParameter BuiltIn { get; } = BuiltInParameter.INVALID;
        public Guid GUID { get; }
        public bool IsShared { get { return GUID != Guid.Empty; } }
        public StorageType StorageType { get; }

        public ElementId Id
        {
            get
            {
                if (BuiltIn != BuiltInParameter.INVALID)
                    return new ElementId(BuiltIn);
                return Element.Document.ParameterId(IsShared ? GUID.ToString() : Definition.Name, Definition.Name);
            }
        }

        public string AsString() { return StorageType == StorageType.String ? m_Value as string : null; }
        public double AsDouble() { return m_Value is double d ? d : 0; }
        public int AsInteger() { return m_Value is int i ? i : 0; }
        public ElementId AsElementId() { return m_Value as ElementId ?? ElementId.InvalidElementId; }
        /// <summary>
        /// This stub converts the raw stored value with the invariant culture; Revit's
        /// AsValueString formats the value as displayed, with the document's units.
        /// </summary>
        public string AsValueString() { return m_Value == null ? null : Convert.ToString(m_Value, System.Globalization.CultureInfo.InvariantCulture); }

        public bool Set(string value) { return SetValue(StorageType.String, value); }
        public bool Set(double value) { return SetValue(StorageType.Double, value); }
        public bool Set(int value) { return SetValue(StorageType.Integer, value); }
        public bool Set(ElementId value) { return SetValue(StorageType.ElementId, value); }

        bool SetValue(StorageType type, object value)
        {
            if (type != StorageType)
                throw new Exceptions.ArgumentException("The value does not fit the parameter's storage type.");
            object old = m_Value;
            m_Value = value;
            Element?.Document?.Changed(() => m_Value = old);
            return true;
        }
    }

    public abstract class ElementFilter
    {
        public abstract bool PassesFilter(Element element);
    }

    public class ElementCategoryFilter : ElementFilter
    {
        readonly int m_Category;
        public ElementCategoryFilter(BuiltInCategory category) { m_Category = (int)category; }
        public override bool PassesFilter(Element element)
        {
            return element.Category != null && element.Category.Id.IntegerValue == m_Category;
        }
    }

    public class ElementClassFilter : ElementFilter
    {
        readonly Type m_Type;
        public ElementClassFilter(Type type) { m_Type = type; }
        public override bool PassesFilter(Element element) { return m_Type.IsInstanceOfType(element); }
    }

    public class LogicalOrFilter : ElementFilter
    {
        readonly List<ElementFilter> m_Filters;
        public LogicalOrFilter(IList<ElementFilter> filters) { m_Filters = filters.ToList(); }
        public override bool PassesFilter(Element element) { return m_Filters.Any(f => f.PassesFilter(element)); }
    }

    /// <summary>
    /// Gathers filters; the elements are read from the document afresh each time it is enumerated.
    /// </summary>
    public class FilteredElementCollector : IEnumerable<Element>
    {
        readonly Document m_Document;
        readonly List<Func<Element, bool>> m_Filters = new List<Func<Element, bool>>();

        public FilteredElementCollector(Document document)
        {
            m_Document = document;
        }

        /// <summary>The elements owned by the view.</summary>
        public FilteredElementCollector(Document document, ElementId viewId) : this(document)
        {
            m_Filters.Add(e => e.OwnerViewId == viewId);
        }

        /// <summary>The given elements only.</summary>
        public FilteredElementCollector(Document document, ICollection<ElementId> elementIds) : this(document)
        {
            var ids = new HashSet<ElementId>(elementIds);
            m_Filters.Add(e => ids.Contains(e.Id));
        }

        public FilteredElementCollector WherePasses(ElementFilter filter)
        {
            m_Filters.Add(filter.PassesFilter);
            return this;
        }

        public FilteredElementCollector OfClass(Type type)
        {
            return WherePasses(new ElementClassFilter(type));
        }

        public FilteredElementCollector WhereElementIsNotElementType()
        {
            m_Filters.Add(e => !(e is ElementType));
            return this;
        }

        public IList<Element> ToElements() { return this.ToList(); }

        /// <summary>
        /// Iterating with no filter added returns every element here, while Revit refuses to
        /// iterate a collector that has no filter applied; Commands.Marked relies on this.
        /// </summary>
        public IEnumerator<Element> GetEnumerator()
        {
            return m_Document.Elements.Where(e => m_Filters.All(f => f(e))).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class View : Element
    {
        int m_Scale = 1;

        /// <summary>View names are unique in a document.</summary>
        public override string Name
        {
            get { return base.Name; }
            set
            {
                if (Document != null && new FilteredElementCollector(Document).OfClass(typeof(View))
                    .Any(v => v != this && v.Name == value))
                    throw new Exceptions.ArgumentException("The name is already in use by another view: " + value);
                base.Name = value;
            }
        }

        public int Scale
        {
            get { return m_Scale; }
            set
            {
                int old = m_Scale;
                m_Scale = value;
                Document?.Changed(() => m_Scale = old);
            }
        }
    }

    public class ViewFamilyType : ElementType
    {
        public ViewFamilyType(ViewFamily family) { ViewFamily = family; }
        public ViewFamily ViewFamily { get; }
    }

    public class ViewDrafting : View
    {
        public ElementId ViewFamilyTypeId { get; private set; }

        public static ViewDrafting Create(Document document, ElementId viewFamilyTypeId)
        {
            var type = document.GetElement(viewFamilyTypeId) as ViewFamilyType;
            if (type == null || type.ViewFamily != ViewFamily.Drafting)
                throw new Exceptions.ArgumentException("The view family type is not a drafting type.");
            var view = new ViewDrafting { ViewFamilyTypeId = viewFamilyTypeId };
            document.Add(view);
            view.Name = "Drafting " + view.Id.IntegerValue;
            return view;
        }
    }

    public class DWGImportOptions { }

    /// <summary>A DWG file linked or imported into a view; it takes the file's name as category.</summary>
    public class ImportInstance : Element
    {
        public ImportInstance(string path, bool isLinked, ElementId ownerViewId)
        {
            Path = path;
            IsLinked = isLinked;
            OwnerViewId = ownerViewId;
            Category = new Category(System.IO.Path.GetFileName(path));
            base.Name = Category.Name;
        }

        public string Path { get; }
        public bool IsLinked { get; }
    }

    public enum ScheduleFieldType { Instance, ElementType }

    public enum ScheduleFilterType { Equal, NotEqual }

    public enum ScheduleHorizontalAlignment { Left, Center, Right }

    public class ScheduleFieldId : IEquatable<ScheduleFieldId>
    {
        internal ScheduleFieldId(int value) { IntegerValue = value; }
        public int IntegerValue { get; }
        public bool Equals(ScheduleFieldId other) { return other != null && other.IntegerValue == IntegerValue; }
        public override bool Equals(object obj) { return Equals(obj as ScheduleFieldId); }
        public override int GetHashCode() { return IntegerValue; }
    }

    public class ScheduleField
    {
        internal ScheduleField(ScheduleFieldId id, ElementId parameterId, string heading)
        {
            FieldId = id;
            ParameterId = parameterId;
            ColumnHeading = heading;
        }

        public ScheduleFieldId FieldId { get; }
        public ElementId ParameterId { get; }
        public string ColumnHeading { get; set; }
        public bool IsHidden { get; set; }
        public ScheduleHorizontalAlignment HorizontalAlignment { get; set; }
        public double GridColumnWidth { get; set; }
        public double SheetColumnWidth { get; set; }
    }

    public class ScheduleFilter
    {
        public ScheduleFilter(ScheduleFieldId fieldId, ScheduleFilterType filterType, string value)
        {
            FieldId = fieldId;
            FilterType = filterType;
            Value = value;
        }

        public ScheduleFieldId FieldId { get; }
        public ScheduleFilterType FilterType { get; }
        public string Value { get; }
    }

    public class ScheduleSortGroupField
    {
        public ScheduleSortGroupField(ScheduleFieldId fieldId) { FieldId = fieldId; }
        public ScheduleFieldId FieldId { get; }
    }

    /// <summary>The fields, filters and sorting of a schedule, each added in order.</summary>
    public class ScheduleDefinition
    {
        readonly ViewSchedule m_Schedule;
        readonly List<ScheduleField> m_Fields = new List<ScheduleField>();
        readonly List<ScheduleFilter> m_Filters = new List<ScheduleFilter>();
        readonly List<ScheduleSortGroupField> m_SortGroupFields = new List<ScheduleSortGroupField>();
        int m_NextFieldId;

        internal ScheduleDefinition(ViewSchedule schedule, ElementId categoryId)
        {
            m_Schedule = schedule;
            CategoryId = categoryId;
        }

        public ElementId CategoryId { get; }

        public int GetFieldCount() { return m_Fields.Count; }
        public ScheduleField GetField(int index) { return m_Fields[index]; }
        public int GetFieldIndex(ScheduleFieldId fieldId) { return m_Fields.FindIndex(f => f.FieldId.Equals(fieldId)); }

        /// <summary>Adds a column of the parameter, headed by the parameter's name.</summary>
        public ScheduleField AddField(ScheduleFieldType fieldType, ElementId parameterId)
        {
            var field = new ScheduleField(new ScheduleFieldId(m_NextFieldId++), parameterId,
                m_Schedule.Document.ParameterName(parameterId));
            return Added(m_Fields, field);
        }

        public int GetFilterCount() { return m_Filters.Count; }
        public ScheduleFilter GetFilter(int index) { return m_Filters[index]; }

        public void AddFilter(ScheduleFilter filter)
        {
            if (GetFieldIndex(filter.FieldId) < 0)
                throw new Exceptions.ArgumentException("The filter's field is not in the schedule.");
            Added(m_Filters, filter);
        }

        public int GetSortGroupFieldCount() { return m_SortGroupFields.Count; }
        public ScheduleSortGroupField GetSortGroupField(int index) { return m_SortGroupFields[index]; }
        public void AddSortGroupField(ScheduleSortGroupField field) { Added(m_SortGroupFields, field); }

        T Added<T>(List<T> list, T item)
        {
            list.Add(item);
            m_Schedule.Document?.Changed(() => list.Remove(item));
            return item;
        }
    }

    /// <summary>A caption over a run of header cells of a schedule.</summary>
    public class ScheduleHeaderGroup
    {
        internal ScheduleHeaderGroup(int top, int left, int bottom, int right, string caption)
        {
            Top = top; Left = left; Bottom = bottom; Right = right; Caption = caption;
        }

        public int Top { get; }
        public int Left { get; }
        public int Bottom { get; }
        public int Right { get; }
        public string Caption { get; }
    }

    public class ViewSchedule : View
    {
        readonly List<ScheduleHeaderGroup> m_HeaderGroups = new List<ScheduleHeaderGroup>();

        public ScheduleDefinition Definition { get; private set; }
        public IList<ScheduleHeaderGroup> HeaderGroups { get { return m_HeaderGroups.AsReadOnly(); } }

        public static ViewSchedule CreateSchedule(Document document, ElementId categoryId)
        {
            var schedule = new ViewSchedule();
            schedule.Definition = new ScheduleDefinition(schedule, categoryId);
            document.Add(schedule);
            schedule.Name = "Schedule " + schedule.Id.IntegerValue;
            return schedule;
        }

        /// <summary>Groups the header cells from left to right under one caption.</summary>
        public void GroupHeaders(int top, int left, int bottom, int right, string caption)
        {
            if (right < left || bottom < top)
                throw new Exceptions.ArgumentException("The header cells to group are out of order.");
            var group = new ScheduleHeaderGroup(top, left, bottom, right, caption);
            m_HeaderGroups.Add(group);
            Document?.Changed(() => m_HeaderGroups.Remove(group));
        }
    }
}
