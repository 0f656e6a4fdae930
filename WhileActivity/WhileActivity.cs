/*
 * Builds a workflow on demand: a sequence holds an integer Counter that starts at 10, and a While
 * loop runs as long as Counter is below 100, adding one to it and appending a line with the new
 * value to Word.docx. The constructor registers the namespaces and assemblies that the Visual
 * Basic expressions are resolved against. It stores GetImplementation as a delegate for the
 * runtime to call, and it creates the dictionary that Init fills. Every node built in
 * GetImplementation passes through Init, which pairs the node with an id string.
 */
namespace WhileActivity
{
    /// <summary>
    /// Browsable and Category only affect how designer tools list the activity, and they change
    /// nothing when the workflow runs.
    /// </summary>
    [System.ComponentModel.BrowsableAttribute(true)]
    [System.ComponentModel.CategoryAttribute("WhileActivity")]
    public class WhileActivity : System.Activities.Activity
    {
        /// <summary>
        /// Order matters here: IdRefDictionary must exist before the runtime invokes the
        /// Implementation delegate, because every Init call adds to it. The delegate is only stored
        /// by this constructor, not run.
        /// </summary>
        public WhileActivity()
        {
            // These are the imports that expression text such as "Counter + 1" and "Counter < 100"
            // is resolved against, so removing one can break the lookup of types those expressions
            // use.
            System.Activities.Expressions.TextExpression.SetNamespacesForImplementation(this, new System.Collections.Generic.List<string>() { "System.Activities", "System.Activities.Statements", "System.Activities.Expressions", "System.Activities.Validation", "System.Activities.XamlIntegration", "Microsoft.VisualBasic", "Microsoft.VisualBasic.Activities", "System", "System.Collections", "System.Collections.Generic", "System.Data", "System.Diagnostics", "System.Drawing", "System.IO", "System.Linq", "System.Net.Mail", "System.Xml", "System.Xml.Linq", "UiPath.Core", "UiPath.Core.Activities", "System.Windows.Markup" });
            System.Activities.Expressions.TextExpression.SetReferencesForImplementation(this, new System.Collections.Generic.List<System.Activities.Expressions.AssemblyReference>() { new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Activities") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("Microsoft.VisualBasic") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("mscorlib") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Data") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Drawing") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Core") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xml") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xml.Linq") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("PresentationFramework") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("WindowsBase") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("PresentationCore") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xaml") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel.Composition") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ServiceModel") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.System.Activities") }, new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.UiAutomation.Activities") } });
            this.Implementation = GetImplementation;
            // Attaches the expression class, which is given this activity, as the source through
            // which the activity's text expressions are evaluated.
            System.Activities.Expressions.CompiledExpressionInvoker.SetCompiledExpressionRootForImplementation(this, new WhileActivity_Expressions_WhileActivity.WhileActivity_Expressions(this));
            this.IdRefDictionary = new System.Collections.Generic.Dictionary<object, string>();
        }
        private System.Activities.Activity GetImplementation()
        {
            // Counter is declared on the outer sequence so that its value lasts across passes of
            // the loop body; the inner sequence declares no variables of its own.
            System.Activities.Variable<int> counter = new System.Activities.Variable<int>() { Default = new System.Activities.Expressions.Literal<int>() { Value = 10, DisplayName = "Literal<Int32>" }, Name = "Counter", Modifiers = System.Activities.VariableModifiers.None };
            // The condition is checked before each pass, and the Assign runs before the append, so
            // the first line written is "The counter is now 11.". When Counter is 99, it becomes
            // 100 and "The counter is now 100." is written before the next check fails, which
            // makes 90 passes in all. Each pass adds its text on a new line because NewLine is
            // true. The second argument given to each Init call, such as "Assign_1" or
            // "Sequence_2", is the id recorded for that node.
            return (System.Activities.Statements.Sequence)Init(new System.Activities.Statements.Sequence() { Variables = { counter }, Activities = { (System.Activities.Statements.While)Init(new System.Activities.Statements.While() { Condition = new Microsoft.VisualBasic.Activities.VisualBasicValue<bool>() { ExpressionText = "Counter < 100", DisplayName = "VisualBasicValue<Boolean>" }, Body = (System.Activities.Statements.Sequence)Init(new System.Activities.Statements.Sequence() { Activities = { (System.Activities.Statements.Assign)Init(new System.Activities.Statements.Assign() { To = new System.Activities.OutArgument<int>() { Expression = new Microsoft.VisualBasic.Activities.VisualBasicReference<int>() { ExpressionText = "Counter", DisplayName = "VisualBasicReference<Int32>" }, EvaluationOrder = -1 }, Value = new System.Activities.InArgument<int>(new Microsoft.VisualBasic.Activities.VisualBasicValue<int>("Counter + 1")), DisplayName = "Assign" }, "Assign_1"), (UiPath.Word.Activities.DocumentAppendText)Init(new UiPath.Word.Activities.DocumentAppendText() { DisplayName = "Append Text", FilePath = new System.Activities.InArgument<string>() { Expression = new System.Activities.Expressions.Literal<string>() { Value = "Word.docx", DisplayName = "Literal<String>" }, EvaluationOrder = -1 }, Text = new System.Activities.InArgument<string>(new Microsoft.VisualBasic.Activities.VisualBasicValue<string>(@"""The counter is now "" + Counter.ToString + "".""" )), NewLine = true }, "DocumentAppendText_1") }, DisplayName = "Sequence" }, "Sequence_2"), DisplayName = "While" }, "While_1") }, DisplayName = "Sequence" }, "Sequence_1");
        }
        /// <summary>
        /// Maps each activity node of the implementation tree to its id string, and is filled only
        /// through Init.
        /// </summary>
        internal System.Collections.Generic.Dictionary<object, string> IdRefDictionary { get; set; }
        /// <summary>
        /// Records the node under idRef and returns the same object, so calls can wrap constructors
        /// inline while the caller casts the result back to the node's type. Dictionary.Add throws
        /// if an equal key is already present.
        /// </summary>
        private object Init(object node, string idRef)
        {
            this.IdRefDictionary.Add(node, idRef);
            return node;
        }
    }
}
