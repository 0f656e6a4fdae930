// Stand-in for the System.Activities workflow engine: a plain synchronous interpreter of an activity
// tree, with only the members that this program calls. It interprets no expression text itself.
using System.Collections.Generic;
using System.Activities.XamlIntegration;

namespace System.Activities
{
    public abstract class Activity
    {
        public string DisplayName { get; set; }

        /// <summary>Builds the tree that runs in place of this activity.</summary>
        public Func<Activity> Implementation { get; set; }

        internal ICompiledExpressionRoot CompiledExpressionRoot { get; set; }

        /// <summary>Runs the implementation tree in a scope of its own, under this activity's root.</summary>
        internal virtual void Run(ActivityContext context)
        {
            Implementation?.Invoke()?.Run(new ActivityContext(CompiledExpressionRoot));
        }
    }

    public abstract class Activity<T> : Activity
    {
        public OutArgument<T> Result { get; set; }

        internal abstract T Evaluate(ActivityContext context);

        internal override void Run(ActivityContext context) => Evaluate(context);
    }

    /// <summary>An activity whose work is its own code.</summary>
    public abstract class CodeActivity : Activity
    {
        protected abstract void Execute(ActivityContext context);

        internal override void Run(ActivityContext context) => Execute(context);
    }

    /// <summary>One scope of a running workflow: its variables' locations and the root that evaluates its expressions.</summary>
    public class ActivityContext
    {
        private readonly ActivityContext parent;
        private readonly ICompiledExpressionRoot root;
        private readonly List<KeyValuePair<LocationReference, Location>> locations = new List<KeyValuePair<LocationReference, Location>>();

        internal ActivityContext(ICompiledExpressionRoot root)
        {
            this.root = root;
        }

        internal ActivityContext(ActivityContext parent)
        {
            this.parent = parent;
            this.root = parent.root;
        }

        internal void Declare(LocationReference reference, Location location)
        {
            locations.Add(new KeyValuePair<LocationReference, Location>(reference, location));
        }

        /// <summary>The references in scope, from the outermost scope to this one, each in declaration order.</summary>
        internal List<LocationReference> ReferencesInScope()
        {
            List<LocationReference> references = parent == null ? new List<LocationReference>() : parent.ReferencesInScope();
            foreach (KeyValuePair<LocationReference, Location> entry in locations)
            {
                references.Add(entry.Key);
            }
            return references;
        }

        internal Location GetLocation(LocationReference reference)
        {
            foreach (KeyValuePair<LocationReference, Location> entry in locations)
            {
                if (entry.Key == reference)
                {
                    return entry.Value;
                }
            }
            if (parent == null)
            {
                throw new InvalidOperationException("The variable '" + reference.Name + "' is not in scope.");
            }
            return parent.GetLocation(reference);
        }

        /// <summary>Has the compiled root match the text over the references in scope, then evaluate it.</summary>
        internal object InvokeCompiledExpression(Type type, string expressionText, bool isReference)
        {
            List<LocationReference> references = ReferencesInScope();
            int expressionId = -1;
            if (root == null || !root.CanExecuteExpression(type, expressionText, isReference, references, out expressionId))
            {
                throw new Validation.ValidationException("No compiled expression matches the expression \"" + expressionText + "\".");
            }
            return root.InvokeExpression(expressionId, references, this);
        }
    }

    public abstract class LocationReference
    {
        public string Name { get; set; }

        public abstract Type Type { get; }
    }

    public enum VariableModifiers
    {
        None,
    }

    public abstract class Variable : LocationReference
    {
        public VariableModifiers Modifiers { get; set; }

        /// <summary>A new location holding the Default evaluated in the scope, else the type's default.</summary>
        internal abstract Location CreateLocation(ActivityContext scope);
    }

    public sealed class Variable<T> : Variable
    {
        public Activity<T> Default { get; set; }

        public override Type Type => typeof(T);

        internal override Location CreateLocation(ActivityContext scope)
        {
            return new Location<T> { Value = Default == null ? default(T) : Default.Evaluate(scope) };
        }
    }

    public abstract class Location
    {
        public object Value
        {
            get => ValueCore;
            set => ValueCore = value;
        }

        protected abstract object ValueCore { get; set; }
    }

    public class Location<T> : Location
    {
        private T value;

        public new virtual T Value
        {
            get => value;
            set => this.value = value;
        }

        protected override object ValueCore
        {
            get => Value;
            set => Value = (T)value;
        }
    }

    public abstract class Argument
    {
        public int EvaluationOrder { get; set; }
    }

    public abstract class InArgument : Argument
    {
        internal abstract object GetValue(ActivityContext context);
    }

    public sealed class InArgument<T> : InArgument
    {
        public InArgument()
        {
        }

        public InArgument(Activity<T> expression)
        {
            Expression = expression;
        }

        public Activity<T> Expression { get; set; }

        public T Get(ActivityContext context) => Expression == null ? default(T) : Expression.Evaluate(context);

        internal override object GetValue(ActivityContext context) => Get(context);
    }

    public abstract class OutArgument : Argument
    {
        public abstract Type ArgumentType { get; }

        public abstract void Set(ActivityContext context, object value);
    }

    public sealed class OutArgument<T> : OutArgument
    {
        public Activity<Location<T>> Expression { get; set; }

        public override Type ArgumentType => typeof(T);

        public override void Set(ActivityContext context, object value)
        {
            Expression.Evaluate(context).Value = (T)value;
        }
    }

    public static class WorkflowInvoker
    {
        /// <summary>Runs the workflow to its end on this thread; a fault propagates as it was thrown.</summary>
        public static void Invoke(Activity workflow)
        {
            workflow.Run(new ActivityContext((ICompiledExpressionRoot)null));
        }
    }
}
