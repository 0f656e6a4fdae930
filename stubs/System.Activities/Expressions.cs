// Stand-in for the System.Activities workflow engine: expression activities and the attached
// settings that the workflows make on themselves.
using System.Collections.Generic;
using System.Activities.XamlIntegration;
using System.Reflection;

namespace System.Activities.Expressions
{
    public sealed class Literal<T> : Activity<T>
    {
        public T Value { get; set; }

        internal override T Evaluate(ActivityContext context) => Value;
    }

    public class AssemblyReference
    {
        public AssemblyName AssemblyName { get; set; }
    }

    public static class TextExpression
    {
        // The engine interprets no expression text, so it keeps neither the namespaces nor the
        // references that such a text would be resolved against.
        public static void SetNamespacesForImplementation(object target, IList<string> namespaceNames)
        {
        }

        public static void SetReferencesForImplementation(object target, IList<AssemblyReference> references)
        {
        }
    }

    public static class CompiledExpressionInvoker
    {
        public static void SetCompiledExpressionRootForImplementation(Activity target, ICompiledExpressionRoot compiledExpressionRoot)
        {
            target.CompiledExpressionRoot = compiledExpressionRoot;
        }
    }
}

namespace Microsoft.VisualBasic.Activities
{
    using System;
    using System.Activities;

    /// <summary>A Visual Basic value, evaluated only through the compiled expression root in scope.</summary>
    public sealed class VisualBasicValue<T> : Activity<T>
    {
        public VisualBasicValue()
        {
        }

        public VisualBasicValue(string expressionText)
        {
            ExpressionText = expressionText;
        }

        public string ExpressionText { get; set; }

        internal override T Evaluate(ActivityContext context)
        {
            return (T)context.InvokeCompiledExpression(typeof(T), ExpressionText, false);
        }
    }

    /// <summary>A Visual Basic reference, whose compiled expression gives a location to write.</summary>
    public sealed class VisualBasicReference<T> : Activity<Location<T>>
    {
        public string ExpressionText { get; set; }

        internal override Location<T> Evaluate(ActivityContext context)
        {
            return (Location<T>)context.InvokeCompiledExpression(typeof(T), ExpressionText, true);
        }
    }
}

namespace System.Activities.Validation
{
    /// <summary>Stops a run whose workflow holds an expression that its compiled root does not match.</summary>
    public class ValidationException : Exception
    {
        public ValidationException(string message)
            : base(message)
        {
        }
    }
}
