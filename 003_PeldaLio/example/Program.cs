// A host for the PeldaLio add-in that does the CAD program's part: it loads PeldaLio.dll, builds a
// document from a model file, and runs a command the way a ribbon button does, by class name.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace PeldaLioHost
{
    public static class Host
    {
        /// <summary>
        /// A document from the model file: elements with category, family and type or name, mark,
        /// room number and parameters; the project information; and the selection.
        /// </summary>
        public static UIApplication LoadModel(string modelFile)
        {
            var document = new Document();
            var uiDocument = new UIDocument(document);
            var model = XElement.Load(modelFile);
            var selected = new System.Collections.Generic.List<ElementId>();

            foreach (var node in model.Elements())
            {
                Element element;
                if (node.Name == "ProjectInformation")
                {
                    element = new Element { Category = NewCategory(BuiltInCategory.OST_ProjectInformation), Name = "Project Information" };
                }
                else
                {
                    var category = (BuiltInCategory)Enum.Parse(typeof(BuiltInCategory), (string)node.Attribute("category"));
                    if (node.Attribute("family") != null)
                    {
                        var family = document.Add(new Family { Name = (string)node.Attribute("family") });
                        var symbol = document.Add(new FamilySymbol { Family = family, Name = (string)node.Attribute("type"), Category = NewCategory(category) });
                        element = new FamilyInstance { Symbol = symbol, Category = NewCategory(category) };
                        element.AddParameter(new Parameter(BuiltInParameter.DOOR_NUMBER, (string)node.Attribute("mark") ?? ""));
                    }
                    else
                    {
                        element = new Element { Category = NewCategory(category), Name = (string)node.Attribute("name") };
                        element.AddParameter(new Parameter(BuiltInParameter.ROOM_NAME, element.Name));
                        element.AddParameter(new Parameter(BuiltInParameter.ROOM_NUMBER, (string)node.Attribute("roomNumber") ?? ""));
                    }
                }
                document.Add(element);
                foreach (var parameter in node.Elements("Parameter"))
                {
                    element.AddParameter(NewParameter(parameter));
                }
                if ((bool?)node.Attribute("selected") == true)
                    selected.Add(element.Id);
            }
            uiDocument.Selection.SetElementIds(selected);
            return new UIApplication(new Autodesk.Revit.ApplicationServices.Application(), uiDocument);
        }

        static Category NewCategory(BuiltInCategory category)
        {
            return new Category(category, category.ToString().Substring("OST_".Length));
        }

        /// <summary>A built-in, shared (by guid) or project parameter; a number attribute makes it a Double.</summary>
        static Parameter NewParameter(XElement node)
        {
            object value = node.Attribute("number") != null
                ? (object)double.Parse((string)node.Attribute("number"), CultureInfo.InvariantCulture) : node.Value;
            if (node.Attribute("builtIn") != null)
                return new Parameter((BuiltInParameter)Enum.Parse(typeof(BuiltInParameter), (string)node.Attribute("builtIn")), value);
            if (node.Attribute("guid") != null)
                return new Parameter(new ExternalDefinition(new Guid((string)node.Attribute("guid")), (string)node.Attribute("name"), "TEXT"), value);
            return new Parameter(new Definition((string)node.Attribute("name")), value);
        }

        /// <summary>
        /// Runs the command class, as a ribbon button does, from the add-in beside the host.
        /// </summary>
        public static Result Run(UIApplication uiApp, string className, ref string message)
        {
            string addIn = Path.Combine(Path.GetDirectoryName(typeof(Host).Assembly.Location), "PeldaLio.dll");
            var command = (IExternalCommand)Assembly.LoadFrom(addIn).CreateInstance(className, false);
            if (command == null)
                throw new ArgumentException("No command class " + className);
            return command.Execute(new ExternalCommandData(uiApp), ref message, new ElementSet());
        }

        /// <summary>
        /// Stands in for the user at the dialogs: while the command runs, each time a dialog is
        /// open the next of the given button texts is pressed in it.
        /// </summary>
        public static Timer Press(params string[] buttons)
        {
            return Handle(buttons.Select(text => (Action<Form>)(form => Click(form, text))).ToArray());
        }

        /// <summary>Each dialog that opens, in turn, is handed to the next handler.</summary>
        public static Timer Handle(params Action<Form>[] handlers)
        {
            int next = 0;
            Form handled = null;
            var timer = new Timer { Interval = 300 };
            timer.Tick += (sender, e) =>
            {
                var form = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible && f.Modal);
                if (form == null || form == handled || next >= handlers.Length)
                    return;
                handled = form;
                try
                {
                    handlers[next++](form);
                }
                catch (Exception ex)
                {
                    // A handler that fails leaves no dialog waiting for an answer.
                    Console.Error.WriteLine(ex);
                    form.Close();
                }
            };
            timer.Start();
            return timer;
        }

        /// <summary>Presses the dialog's button with this text (without its accelerator mark).</summary>
        public static void Click(Form form, string text)
        {
            var button = Descendants(form).OfType<Button>().First(b => b.Text.Replace("&", "") == text);
            button.PerformClick();
        }

        public static System.Collections.Generic.IEnumerable<Control> Descendants(Control control)
        {
            foreach (Control child in control.Controls)
            {
                yield return child;
                foreach (var grandChild in Descendants(child))
                    yield return grandChild;
            }
        }

        static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.WriteLine("usage: PeldaLioHost <model.xml> <command class, e.g. PeldaLio.TestFeature> [button to press ...]");
                return 2;
            }
            var uiApp = LoadModel(args[0]);
            Press(args.Skip(2).ToArray());
            string message = "";
            Result result = Run(uiApp, args[1], ref message);
            Console.WriteLine("Result: {0}", result);
            Console.WriteLine("Message: {0}", message);
            foreach (var view in new FilteredElementCollector(uiApp.ActiveUIDocument.Document).OfClass(typeof(Autodesk.Revit.DB.View)).Cast<Autodesk.Revit.DB.View>())
            {
                Console.WriteLine("{0}: {1}", view.GetType().Name, view.Name);
            }
            return result == Result.Succeeded ? 0 : 1;
        }
    }
}
