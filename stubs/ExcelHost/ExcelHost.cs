// Stand-in for Excel, the host of the add-in: `mono ExcelHost.exe <add-in dll>` loads the add-in
// with its own .config (as Excel-DNA does), registers its functions and commands by name, calls
// AutoOpen, shows the ribbon of each ExcelRibbon, and keeps one workbook (two worksheets and a chart
// sheet) that typed lines change.
// The add-in sees these objects through its own interop interfaces (ExcelObject).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using ExcelDna.Integration;
using ExcelDna.Integration.CustomUI;

namespace ExcelHost
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            string addin = Path.GetFullPath(args[0]);
            if (AppDomain.CurrentDomain.FriendlyName != "Excel")
            {
                var setup = new AppDomainSetup { ApplicationBase = Path.GetDirectoryName(addin), ConfigurationFile = addin + ".config" };
                return AppDomain.CreateDomain("Excel", null, setup).ExecuteAssembly(typeof(Program).Assembly.Location, args);
            }
            // Mono's WCF client can wait for its reply on the UI thread's synchronization context,
            // which is blocked in the call itself, until the call times out: the UI thread keeps none.
            System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = false;
            Console.InputEncoding = Console.OutputEncoding = new System.Text.UTF8Encoding(false);
            var excel = new Excel(Assembly.LoadFrom(addin));
            excel.AutoOpen();
            string line;
            while ((line = Console.ReadLine()) != null && line.Trim() != "quit")
            {
                try
                {
                    string output = excel.Command(line.Trim());
                    if (output != null) Console.WriteLine(output);
                }
                catch (Exception ex)
                {
                    Console.WriteLine("error: " + (ex.InnerException ?? ex).Message);
                }
            }
            excel.AutoClose();
            return 0;
        }
    }

    /// <summary>The Excel application.</summary>
    public class Excel : MarshalByRefObject
    {
        readonly Dictionary<string, MethodInfo> functions = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);
        readonly Dictionary<string, MethodInfo> commands = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);
        readonly List<IExcelAddIn> addIns = new List<IExcelAddIn>();
        readonly List<Type> ribbonTypes = new List<Type>();
        readonly List<Ribbon> ribbons = new List<Ribbon>();
        readonly Workbook workbook;
        Folha activeSheet;
        Intervalo activeCell;

        public Excel(Assembly addin)
        {
            foreach (Type type in addin.GetTypes())
            {
                foreach (MethodInfo m in type.GetMethods(BindingFlags.Public | BindingFlags.Static))
                {
                    var f = m.GetCustomAttribute<ExcelFunctionAttribute>();
                    var c = m.GetCustomAttribute<ExcelCommandAttribute>();
                    if (f != null) functions[f.Name ?? m.Name] = m;
                    if (c != null) commands[c.Name ?? m.Name] = m;
                }
                if (typeof(IExcelAddIn).IsAssignableFrom(type) && !type.IsAbstract)
                    addIns.Add((IExcelAddIn)Activator.CreateInstance(type));
                if (typeof(ExcelRibbon).IsAssignableFrom(type) && !type.IsAbstract)
                    ribbonTypes.Add(type);
            }
            workbook = new Workbook(this);
            activeSheet = (Folha)workbook[1];
            activeCell = activeSheet.Celula(1, 1);
            ExcelDnaUtil.Application = ExcelObject.Wrap(this);
        }

        /// <summary>Opens the add-ins, then loads their ribbons, as Excel does.</summary>
        public void AutoOpen()
        {
            addIns.ForEach(a => a.AutoOpen());
            ribbons.AddRange(ribbonTypes.Select(t => new Ribbon((ExcelRibbon)Activator.CreateInstance(t))));
        }
        public void AutoClose() { addIns.ForEach(a => a.AutoClose()); }

        public const int Automatic = -4105, Manual = -4135;
        public Intervalo ActiveCell => activeCell;
        public object ActiveSheet => activeSheet;
        public int Calculation { get; set; } = Automatic;
        public bool ScreenUpdating { get; set; } = true;
        public LanguageSettings LanguageSettings { get; } = new LanguageSettings();
        public Workbook Sheets => workbook;

        public void CalculateFull()
        {
            foreach (Folha folha in workbook.OfType<Folha>()) folha.Calcula(false);
        }

        /// <summary>
        /// Unlike Excel, whose Evaluate also handles built-in functions, operators, names and
        /// ranges, this stub evaluates only a single call to a function the add-in registered, and
        /// it gives the text #NAME? for anything else instead of an error value.
        /// </summary>
        public object Evaluate(object Name)
        {
            return Evaluate(Name.ToString(), activeSheet);
        }

        /// <summary>Runs a registered command by name, as Excel's Application.Run does.</summary>
        public object Run(string macro)
        {
            // Only commands the add-in registered can run, and always with no arguments, whereas
            // Excel's Run also starts workbook macros and forwards up to thirty arguments; an
            // unknown name throws a plain Exception.
            if (!commands.TryGetValue(macro, out MethodInfo command)) throw new Exception("No command " + macro);
            return command.Invoke(null, null);
        }

        static readonly Regex formulaPattern = new Regex(@"^=?\s*(\w+)\s*\((.*)\)\s*$");
        static readonly Regex argumentPattern = new Regex(@"\s*(""[^""]*""|[^,]*)\s*(,|$)");

        /// <summary>A formula =Name(arg, ...) whose arguments are "text", numbers, TRUE/FALSE or cell references.</summary>
        internal object Evaluate(string formula, Folha folha)
        {
            Match m = formulaPattern.Match(formula);
            if (!m.Success || !functions.TryGetValue(m.Groups[1].Value, out MethodInfo function)) return "#NAME?";
            List<string> texts = argumentPattern.Matches(m.Groups[2].Value).Cast<Match>().Select(a => a.Groups[1].Value).ToList();
            if (m.Groups[2].Value.Trim() == "") texts.Clear();
            ParameterInfo[] parameters = function.GetParameters();
            var values = new object[parameters.Length];
            for (int i = 0; i < parameters.Length; i++)
                values[i] = Argument(i < texts.Count ? texts[i] : "", parameters[i].ParameterType, folha);
            try
            {
                return function.Invoke(null, values);
            }
            catch (TargetInvocationException)
            {
                // Exceptions from the function become the text #VALUE!, whereas Excel-DNA returns
                // Excel's #VALUE! error value.
                return "#VALUE!";
            }
        }

        static object Argument(string text, Type type, Folha folha)
        {
            object value;
            if (text.StartsWith("\"")) value = text.Trim('"');
            else if (text.Equals("TRUE", StringComparison.OrdinalIgnoreCase)) value = true;
            else if (text.Equals("FALSE", StringComparison.OrdinalIgnoreCase)) value = false;
            else if (double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out double number)) value = number;
            else if (text == "") value = null;
            else value = folha.Referencia(text).Valor;
            if (type == typeof(string)) return value == null ? "" : Convert.ToString(value, CultureInfo.InvariantCulture);
            if (type == typeof(object)) return value;
            // A value that cannot convert, such as text for a double parameter, throws here,
            // outside the try in Evaluate, so the typed command fails, whereas Excel-DNA would
            // show #VALUE! in the cell.
            return value == null ? Activator.CreateInstance(type) : Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
        }

        /// <summary>One typed line: A1 text, = formula, show A1[:C5], select [Sheet!]A1, run macro, ribbon, press id.</summary>
        public string Command(string line)
        {
            string[] parts = line.Split(new[] { ' ' }, 2);
            string rest = parts.Length > 1 ? parts[1].Trim() : "";
            switch (parts[0].ToLowerInvariant())
            {
                case "": return null;
                case "=": return Texto(Evaluate(rest, activeSheet));
                case "show": return Show(rest);
                case "run": Run(rest); return null;
                case "ribbon": return string.Join(Environment.NewLine, ribbons.Select(r => r.Show()));
                case "press":
                    ribbons.First(r => r.Has(rest)).Press(rest);
                    return null;
                case "select":
                    string[] sheetAndCell = rest.Split('!');
                    if (sheetAndCell.Length > 1) activeSheet = workbook.OfType<Folha>().First(s => s.Name.Equals(sheetAndCell[0], StringComparison.OrdinalIgnoreCase));
                    activeCell = activeSheet.Referencia(sheetAndCell.Last());
                    return null;
                default:
                    activeSheet.Referencia(parts[0]).Formula = rest;
                    return null;
            }
        }

        string Show(string reference)
        {
            string[] corners = reference.Split(':');
            Intervalo first = activeSheet.Referencia(corners[0]), last = activeSheet.Referencia(corners.Last());
            var lines = new List<string>();
            for (int r = first.Row; r <= last.Row; r++)
                for (int c = first.Column; c <= last.Column; c++)
                {
                    Intervalo cell = activeSheet.Celula(r, c);
                    lines.Add(cell.Nome + "\t" + Texto(cell.Valor) + (cell.TemFormula ? "\t" + cell.Formula : ""));
                }
            return string.Join(Environment.NewLine, lines);
        }

        internal static string Texto(object value)
        {
            if (value is object[,] table)
                return string.Join(Environment.NewLine, Enumerable.Range(0, table.GetLength(0)).Select(r =>
                    string.Join("\t", Enumerable.Range(0, table.GetLength(1)).Select(c => Texto(table[r, c])))));
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }
    }

    /// <summary>The workbook's sheets: two worksheets and one chart sheet, 1-based.</summary>
    public class Workbook : MarshalByRefObject, IEnumerable
    {
        readonly List<object> sheets = new List<object>();

        public Workbook(Excel excel)
        {
            sheets.Add(new Folha(excel, "Folha1", 1));
            sheets.Add(new Folha(excel, "Folha2", 2));
            sheets.Add(new Grafico { Name = "Gráfico1", Index = 3 });
        }

        public int Count => sheets.Count;
        [IndexerName("_Default")]
        public object this[object Index] => Index is string name ? sheets.First(s => ((dynamic)s).Name == name) : sheets[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => sheets.GetEnumerator();
    }

    public class Grafico
    {
        public string Name { get; set; }
        public int Index { get; set; }
    }

    public class Folha : MarshalByRefObject
    {
        internal readonly Excel Excel;
        internal readonly Dictionary<(int, int), object> Valores = new Dictionary<(int, int), object>();
        internal readonly Dictionary<(int, int), string> Formulas = new Dictionary<(int, int), string>();

        public Folha(Excel excel, string name, int index)
        {
            Excel = excel;
            Name = name;
            Index = index;
        }

        public string Name { get; }
        public int Index { get; }
        public Intervalo Cells => new Intervalo(this, 1, 1, 1048576, 16384);

        public Intervalo UsedRange
        {
            get
            {
                var used = Valores.Keys.Concat(Formulas.Keys).ToList();
                if (used.Count == 0) return new Intervalo(this, 1, 1, 1, 1);
                int r = used.Min(k => k.Item1), c = used.Min(k => k.Item2);
                return new Intervalo(this, r, c, used.Max(k => k.Item1) - r + 1, used.Max(k => k.Item2) - c + 1);
            }
        }

        internal Intervalo Celula(int row, int column) => new Intervalo(this, row, column, 1, 1);

        internal Intervalo Referencia(string a1)
        {
            Match m = Regex.Match(a1.Trim().ToUpperInvariant(), @"^\$?([A-Z]+)\$?(\d+)$");
            if (!m.Success) throw new Exception("Bad reference " + a1);
            int column = m.Groups[1].Value.Aggregate(0, (n, ch) => n * 26 + ch - 'A' + 1);
            return Celula(int.Parse(m.Groups[2].Value), column);
        }

        /// <summary>Recalculates the formulas: all of them, or only those that read other cells.</summary>
        internal void Calcula(bool soComReferencias)
        {
            // Excel recalculates only the cells that depend on a change, across sheets and in
            // dependency order. This stub re-evaluates, in one pass and on this sheet only, every
            // formula, or with soComReferencias every formula with a cell-reference argument, so a
            // formula reading another formula's cell can keep an old value.
            foreach (var formula in Formulas.ToList())
                if (!soComReferencias || Regex.IsMatch(formula.Value, @"[(,]\s*\$?[A-Za-z]+\$?\d+\s*[,)]"))
                    Valores[formula.Key] = Excel.Evaluate(formula.Value, this);
        }
    }

    /// <summary>A block of cells; its indexer is relative to its first cell, as Excel's is.</summary>
    public class Intervalo : MarshalByRefObject
    {
        readonly Folha folha;
        readonly int rows, columns;

        public Intervalo(Folha folha, int row, int column, int rows, int columns)
        {
            this.folha = folha;
            Row = row;
            Column = column;
            this.rows = rows;
            this.columns = columns;
        }

        public int Row { get; }
        public int Column { get; }
        public int Count => rows * columns;
        public Intervalo Rows => new Intervalo(folha, Row, Column, rows, 1);
        public Intervalo Columns => new Intervalo(folha, Row, Column, 1, columns);
        (int, int) Key => (Row, Column);

        internal string Nome
        {
            get
            {
                string letters = "";
                for (int c = Column; c > 0; c = (c - 1) / 26) letters = (char)('A' + (c - 1) % 26) + letters;
                return letters + Row;
            }
        }

        internal bool TemFormula => folha.Formulas.ContainsKey(Key);

        /// <summary>What the cell shows: a table's first value for a formula that gives a table.</summary>
        internal object Valor
        {
            get
            {
                folha.Valores.TryGetValue(Key, out object value);
                return value is object[,] table ? table[table.GetLowerBound(0), table.GetLowerBound(1)] : value;
            }
        }

        /// <summary>
        /// Only the block's first cell is checked, whereas Excel gives true only when every cell
        /// has a formula and null for a mix.
        /// </summary>
        public object HasFormula => TemFormula;

        public object Formula
        {
            get => TemFormula ? folha.Formulas[Key] : Excel.Texto(Valor);
            // Only the block's first cell is written, whereas Excel writes the formula or value
            // into every cell of the range.
            set
            {
                string text = Convert.ToString(value, CultureInfo.InvariantCulture);
                if (text.StartsWith("="))
                {
                    folha.Formulas[Key] = text;
                    if (folha.Excel.Calculation == Excel.Automatic) folha.Valores[Key] = folha.Excel.Evaluate(text, folha);
                }
                else
                {
                    this[1, 1] = double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out double n) ? (object)n : text;
                }
            }
        }

        [IndexerName("_Default")]
        public object this[object RowIndex, object ColumnIndex]
        {
            get => new Intervalo(folha, Row + Convert.ToInt32(RowIndex) - 1, Column + Convert.ToInt32(ColumnIndex) - 1, 1, 1);
            set
            {
                var key = (Row + Convert.ToInt32(RowIndex) - 1, Column + Convert.ToInt32(ColumnIndex) - 1);
                folha.Formulas.Remove(key);
                if (value == null || value as string == "") folha.Valores.Remove(key);
                else folha.Valores[key] = value;
                if (folha.Excel.Calculation == Excel.Automatic) folha.Calcula(true);
            }
        }
    }

    /// <summary>
    /// Shows a host object to the add-in as its own interop interface (Application, Range, ...):
    /// each call is forwarded by member name; objects it returns are shown the same way.
    /// </summary>
    public class ExcelObject : RealProxy, IRemotingTypeInfo
    {
        readonly object target;

        ExcelObject(object target) : base(target.GetType())
        {
            this.target = target;
        }

        public static object Wrap(object target) => new ExcelObject(target).GetTransparentProxy();

        public string TypeName { get; set; }

        public bool CanCastTo(Type fromType, object o) => fromType.IsInterface && fromType.Namespace.StartsWith("Microsoft.Office.");

        public override IMessage Invoke(IMessage msg)
        {
            var call = (IMethodCallMessage)msg;
            try
            {
                MethodInfo method = target.GetType().GetMethod(call.MethodName);
                ParameterInfo[] parameters = method.GetParameters();
                object[] args = call.Args.Select((a, i) => a is Enum ? Convert.ChangeType(a, parameters[i].ParameterType) : a).ToArray();
                object result = method.Invoke(target, args);
                Type returnType = ((MethodInfo)call.MethodBase).ReturnType;
                if (returnType.IsEnum) result = Enum.ToObject(returnType, result);
                else if (result is MarshalByRefObject && !RemotingServices.IsTransparentProxy(result)) result = Wrap(result);
                return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
            }
            catch (TargetInvocationException ex)
            {
                return new ReturnMessage(ex.InnerException, call);
            }
        }
    }

    /// <summary>Excel's language settings: the user interface speaks the machine's language.</summary>
    public class LanguageSettings : MarshalByRefObject
    {
        /// <summary>
        /// The id asked for is ignored, and the machine's current UI culture LCID is always
        /// returned, whereas Office answers each language id, such as install, user interface or
        /// help, separately.
        /// </summary>
        [IndexerName("LanguageID")]
        public int this[int Id] => CultureInfo.CurrentUICulture.LCID;
    }

    /// <summary>
    /// A ribbon built from an ExcelRibbon's CustomUI: its buttons, their labels (asked of the
    /// ribbon once, until it invalidates them) and their onAction callbacks.
    /// </summary>
    public class Ribbon : IRibbonUI
    {
        readonly ExcelRibbon owner;
        readonly List<XElement> buttons;
        readonly Dictionary<string, string> labels = new Dictionary<string, string>();

        public Ribbon(ExcelRibbon owner)
        {
            this.owner = owner;
            XElement customUI = XElement.Parse(owner.GetCustomUI("Microsoft.Excel.Workbook"));
            buttons = customUI.Descendants().Where(e => e.Name.LocalName == "button").ToList();
            if (customUI.Attribute("onLoad") != null) Call(customUI.Attribute("onLoad").Value, this);
        }

        public void Invalidate() => labels.Clear();

        public bool Has(string id) => buttons.Any(b => b.Attribute("id").Value == id);

        public void Press(string id)
        {
            XElement button = buttons.First(b => b.Attribute("id").Value == id);
            Call(button.Attribute("onAction").Value, new Control(button));
        }

        public string Show() => string.Join(Environment.NewLine, buttons.Select(b => b.Attribute("id").Value + "\t" + Label(b)));

        string Label(XElement button)
        {
            string id = button.Attribute("id").Value;
            if (!labels.ContainsKey(id))
                labels[id] = button.Attribute("label")?.Value ?? (string)Call(button.Attribute("getLabel").Value, new Control(button));
            return labels[id];
        }

        object Call(string callback, object argument) => owner.GetType().GetMethod(callback).Invoke(owner, new[] { argument });

        class Control : IRibbonControl
        {
            public Control(XElement button)
            {
                Id = button.Attribute("id").Value;
                Tag = button.Attribute("tag")?.Value;
            }

            public string Id { get; }
            public string Tag { get; }
        }
    }
}
