/*
 * Builds a workflow activity that asks the user for two integers in input dialogs and writes a
 * line saying whether the first is divisible by the second. The constructor registers the
 * namespaces and assemblies the Visual Basic expressions need, points Implementation at
 * GetImplementation and installs a compiled expression root. GetImplementation assembles a
 * Sequence holding two variables, two dialogs and an If whose branches each write a message. Every
 * node in that tree passes through Init, which records it with a string id in IdRefDictionary, so
 * the constructor has to create the dictionary before the runtime asks for the tree.
 */
using System;
using System.Activities.Validation;
using Microsoft.VisualBasic.Activities;
using System.IO;
using System.Activities.Expressions;
using System.Collections.Generic;
using System.ComponentModel;
using System.Activities.XamlIntegration;
using System.Activities.Statements;
using System.Activities;
using Namespace_e89f;


namespace IfActivity
{
    /// <summary>
    /// Browsable(true) lets a property browser show the activity, and the category groups it under
    /// "IfActivity".
    /// </summary>
    [BrowsableAttribute(true)]
    [CategoryAttribute("IfActivity")]
    public class IfActivity: System.Activities.Activity
    {
        public IfActivity()
        {
            // These imports let the expression texts below use bare names such as ToString and the
            // dialog activity's types without full qualification.
            System.Activities.Expressions.TextExpression.SetNamespacesForImplementation(this,new System.Collections.Generic.List<System.String>(){"System.Activities","System.Activities.Statements","System.Activities.Expressions","System.Activities.Validation","System.Activities.XamlIntegration","Microsoft.VisualBasic","Microsoft.VisualBasic.Activities","System","System.Collections","System.Collections.Generic","System.Data","System.Diagnostics","System.Drawing","System.IO","System.Linq","System.Net.Mail","System.Xml","System.Xml.Linq","UiPath.Core","System.Windows.Markup","UiPath.Core.Activities"});
            // The assemblies listed here are where those imported namespaces are resolved; an
            // expression needing a type from an assembly absent from this list would not resolve.
            System.Activities.Expressions.TextExpression.SetReferencesForImplementation(this,new System.Collections.Generic.List<System.Activities.Expressions.AssemblyReference>(){new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Activities")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("Microsoft.VisualBasic")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("mscorlib")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Data")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Drawing")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Core")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Xml")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Xml.Linq")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("PresentationFramework")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("WindowsBase")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("PresentationCore")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.Xaml")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel.Composition")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("System.ServiceModel")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("UiPath.System.Activities")},new System.Activities.Expressions.AssemblyReference() {AssemblyName = new System.Reflection.AssemblyName("UiPath.UiAutomation.Activities")}});
            // Only the method group is stored, so the tree is built when the runtime calls it, not
            // here; each call creates new node objects and adds new entries to IdRefDictionary.
            this.Implementation = GetImplementation;
            // The IfActivity_Expressions object, built around this activity, is registered as the
            // root through which the implementation's expressions are looked up.
            System.Activities.Expressions.CompiledExpressionInvoker.SetCompiledExpressionRootForImplementation(this,new IfActivity_Expressions(this));
            // Created in the constructor so that it exists before the Init calls made by
            // GetImplementation.
            this.IdRefDictionary = new Dictionary<Object, String>();
        }
        
        /// <summary>
        /// Returns the Sequence named "Main"; its two variables are scoped to it and shared by the
        /// dialogs and the If.
        /// </summary>
        System.Activities.Activity GetImplementation()
        {
            // An Int32 variable starts at 0 until the first dialog writes the entered number into
            // it through its VisualBasicReference result.
            System.Activities.Variable<Int32> firstNumber = new System.Activities.Variable<Int32> {Name = "FirstNumber",Modifiers = System.Activities.VariableModifiers.None};
            System.Activities.Variable<Int32> secondNumber = new System.Activities.Variable<Int32> {Name = "SecondNumber",Modifiers = System.Activities.VariableModifiers.None};
            // The two dialogs run before the If because its condition reads both variables.
            // Example: 12 and 4 give 12 mod 4 = 0, so "12 is divisible by 4." is written; 7 and 3
            // give 1, so "7 is NOT divisible by 3." is written. With a second number of 0, Visual
            // Basic integer Mod throws a DivideByZeroException instead of choosing either branch.
            return (System.Activities.Activity)this.Init(new System.Activities.Statements.Sequence
            {
                Variables = {firstNumber, secondNumber},
                Activities = 
                {
                    (System.Activities.Activity)this.Init(
                        new UiPath.Core.Activities.InputDialog{Options = null, DisplayName = "Input dialog", IsPassword = false, Label = new System.Activities.InArgument<System.String>(){Expression = new System.Activities.Expressions.Literal<System.String>{Value = "Please insert a number.", Result = null, DisplayName = "Literal<String>"}}, Result = new System.Activities.OutArgument<Int32>(){Expression = new Microsoft.VisualBasic.Activities.VisualBasicReference<Int32>{ExpressionText = "FirstNumber", Result = null, DisplayName = "VisualBasicReference<Int32>"}}, Title = new System.Activities.InArgument<System.String>(){Expression = new System.Activities.Expressions.Literal<System.String>{Value = "First Number", Result = null, DisplayName = "Literal<String>"}}, OptionsString = null},
                        "InputDialog_3"),
                    (System.Activities.Activity)this.Init(
                        new UiPath.Core.Activities.InputDialog{Options = null, DisplayName = "Input dialog", IsPassword = false, Label = new System.Activities.InArgument<System.String>(){Expression = new System.Activities.Expressions.Literal<System.String>{Value = "Please insert a number.", Result = null, DisplayName = "Literal<String>"}}, Result = new System.Activities.OutArgument<Int32>(){Expression = new Microsoft.VisualBasic.Activities.VisualBasicReference<Int32>{ExpressionText = "SecondNumber", Result = null, DisplayName = "VisualBasicReference<Int32>"}}, Title = new System.Activities.InArgument<System.String>(){Expression = new System.Activities.Expressions.Literal<System.String>{Value = "Second Number", Result = null, DisplayName = "Literal<String>"}}, OptionsString = null},
                        "InputDialog_4"),
                    (System.Activities.Activity)this.Init(
                        new System.Activities.Statements.If{Condition = new System.Activities.InArgument<System.Boolean>(new Microsoft.VisualBasic.Activities.VisualBasicValue<System.Boolean>("FirstNumber mod SecondNumber = 0")), Then = (System.Activities.Activity)this.Init(
                        new System.Activities.Statements.WriteLine{DisplayName = "Write line", Text = new System.Activities.InArgument<System.String>(new Microsoft.VisualBasic.Activities.VisualBasicValue<System.String>("FirstNumber.ToString + \" is divisible by \"+ SecondNumber.ToString + \".\"")), TextWriter = null},
                        "WriteLine_4"), Else = (System.Activities.Activity)this.Init(
                        new System.Activities.Statements.WriteLine{DisplayName = "Write line", Text = new System.Activities.InArgument<System.String>(new Microsoft.VisualBasic.Activities.VisualBasicValue<System.String>("FirstNumber.ToString + \" is NOT divisible by \"+ SecondNumber.ToString + \".\"")), TextWriter = null},
                        "WriteLine_3"), DisplayName = "If"},
                        "If_1")},
                DisplayName = "Main",
            }, "Sequence_1");
        }
        /// <summary>
        /// Keys are the node objects themselves and values are their ids, such as "InputDialog_3"
        /// or "If_1".
        /// </summary>
        internal Dictionary<Object, String> IdRefDictionary{ get; set;}
        
        /// <summary>
        /// Returns the node unchanged, which lets it be wrapped around each object inside the
        /// collection initializers.
        /// </summary>
        object Init(object node, String idRef)
        {
            // Dictionary.Add throws ArgumentException if the same node object is added twice, but
            // repeated id strings are allowed because they are only values.
            IdRefDictionary.Add(node, idRef);return node;
        }
        
    }
}
