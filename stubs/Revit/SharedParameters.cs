// Stand-in for the CAD program's API (Autodesk Revit): the shared-parameter file, read from its
// tab-separated text format into groups of definitions with GUID and name, and the bindings that
// give the elements of a category a shared parameter. The program itself is not rebuilt.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class ExternalDefinition : Definition
    {
        public ExternalDefinition(Guid guid, string name, string dataType) : base(name)
        {
            GUID = guid;
            DataType = dataType;
        }

        public Guid GUID { get; }

        /// <summary>The DATATYPE column of the file, such as TEXT, INTEGER or NUMBER.</summary>
        public string DataType { get; }

        internal StorageType StorageType
        {
            get
            {
                switch (DataType)
                {
                    case "TEXT": case "URL": case "MULTILINETEXT": return StorageType.String;
                    case "INTEGER": case "YESNO": return StorageType.Integer;
                    default: return StorageType.Double;
                }
            }
        }
    }

    public class DefinitionGroup
    {
        internal DefinitionGroup(string name) { Name = name; }
        public string Name { get; }
        public IList<Definition> Definitions { get; } = new List<Definition>();
    }

    /// <summary>
    /// A shared-parameter file: "GROUP id name" lines and "PARAM guid name datatype datacategory
    /// group ..." lines, tab separated; lines starting with # or * are comments and headings.
    /// </summary>
    public class DefinitionFile
    {
        internal DefinitionFile(string filename)
        {
            Filename = filename;
            var groups = new Dictionary<string, DefinitionGroup>();
            foreach (var line in File.ReadAllLines(filename))
            {
                var cells = line.Split('\t');
                if (cells[0] == "GROUP" && cells.Length >= 3)
                {
                    groups[cells[1]] = new DefinitionGroup(cells[2]);
                    Groups.Add(groups[cells[1]]);
                }
                else if (cells[0] == "PARAM" && cells.Length >= 6 && groups.ContainsKey(cells[5]))
                {
                    groups[cells[5]].Definitions.Add(new ExternalDefinition(new Guid(cells[1]), cells[2], cells[3]));
                }
            }
        }

        public string Filename { get; }
        public IList<DefinitionGroup> Groups { get; } = new List<DefinitionGroup>();
    }

    public class CategorySet : IEnumerable<Category>
    {
        readonly List<Category> m_Categories = new List<Category>();
        public bool Insert(Category category)
        {
            if (m_Categories.Any(c => c.Id == category.Id))
                return false;
            m_Categories.Add(category);
            return true;
        }
        public bool Contains(Category category) { return m_Categories.Any(c => c.Id == category.Id); }
        public IEnumerator<Category> GetEnumerator() { return m_Categories.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public abstract class Binding { }

    public class InstanceBinding : Binding
    {
        public InstanceBinding(CategorySet categories) { Categories = categories; }
        public CategorySet Categories { get; }
    }

    /// <summary>
    /// The document's parameter bindings. Binding a shared definition to categories gives each of
    /// their elements that lacks it the parameter, empty.
    /// </summary>
    public class BindingMap
    {
        readonly Document m_Document;
        internal BindingMap(Document document) { m_Document = document; }

        public bool Insert(Definition definition, Binding binding)
        {
            var shared = definition as ExternalDefinition;
            var instance = binding as InstanceBinding;
            if (shared == null || instance == null)
                throw new Exceptions.ArgumentException("Only shared definitions bind to element instances.");
            foreach (var element in m_Document.Elements)
            {
                if (element.Category != null && instance.Categories.Contains(element.Category) && element.get_Parameter(shared.GUID) == null)
                {
                    object empty = shared.StorageType == StorageType.String ? "" : shared.StorageType == StorageType.Integer ? (object)0 : 0.0;
                    element.AddParameter(new Parameter(shared, empty));
                }
            }
            return true;
        }
    }
}
