// Stand-in for the System.Activities workflow engine: the statements that the workflows use.
using System.Collections.ObjectModel;
using System.IO;

namespace System.Activities.Statements
{
    public sealed class Sequence : Activity
    {
        public Collection<Variable> Variables { get; } = new Collection<Variable>();

        public Collection<Activity> Activities { get; } = new Collection<Activity>();

        internal override void Run(ActivityContext context)
        {
            ActivityContext scope = new ActivityContext(context);
            foreach (Variable variable in Variables)
            {
                scope.Declare(variable, variable.CreateLocation(scope));
            }
            foreach (Activity activity in Activities)
            {
                activity.Run(scope);
            }
        }
    }

    public sealed class If : Activity
    {
        public InArgument<bool> Condition { get; set; }

        public Activity Then { get; set; }

        public Activity Else { get; set; }

        /// <summary>
        /// A null Condition throws NullReferenceException only when this runs, whereas
        /// System.Activities rejects that missing required argument in validation, before the
        /// workflow starts.
        /// </summary>
        internal override void Run(ActivityContext context)
        {
            (Condition.Get(context) ? Then : Else)?.Run(context);
        }
    }

    public sealed class While : Activity
    {
        public Activity<bool> Condition { get; set; }

        public Activity Body { get; set; }

        internal override void Run(ActivityContext context)
        {
            while (Condition.Evaluate(context))
            {
                Body?.Run(context);
            }
        }
    }

    public sealed class Assign : Activity
    {
        public OutArgument To { get; set; }

        public InArgument Value { get; set; }

        /// <summary>
        /// Likewise, a null To or Value fails only here, at run time.
        /// </summary>
        internal override void Run(ActivityContext context)
        {
            To.Set(context, Value.GetValue(context));
        }
    }

    public sealed class WriteLine : Activity
    {
        public InArgument<string> Text { get; set; }

        /// <summary>Where the line goes; null means the console.</summary>
        public TextWriter TextWriter { get; set; }

        internal override void Run(ActivityContext context)
        {
            (TextWriter ?? Console.Out).WriteLine(Text.Get(context));
        }
    }
}
