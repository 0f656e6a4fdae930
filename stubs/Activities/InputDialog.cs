// Stand-in for the outside InputDialog activity: a console dialog instead of a window.
using System;
using System.Activities;

namespace UiPath.Core.Activities
{
    public class InputDialog : CodeActivity
    {
        public InArgument<string> Title { get; set; }

        public InArgument<string> Label { get; set; }

        public OutArgument Result { get; set; }

        public bool IsPassword { get; set; }

        public string[] Options { get; set; }

        public string OptionsString { get; set; }

        /// <summary>Writes the title and label, reads one line and sets Result to it, converted to Result's type.</summary>
        protected override void Execute(ActivityContext context)
        {
            Console.WriteLine(Title.Get(context));
            Console.WriteLine(Label.Get(context));
            Result.Set(context, Convert.ChangeType(Console.ReadLine(), Result.ArgumentType));
        }
    }
}
