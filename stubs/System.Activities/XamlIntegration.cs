// Stand-in for the System.Activities workflow engine: the contract of a compiled expression root and
// the data context through which its expressions read and write the workflow's variables.
using System.Collections.Generic;
using System.Linq.Expressions;

namespace System.Activities.XamlIntegration
{
    public interface ICompiledExpressionRoot
    {
        string GetLanguage();

        bool CanExecuteExpression(Type type, string expressionText, bool isReference, IList<LocationReference> locations, out int expressionId);

        object InvokeExpression(int expressionId, IList<LocationReference> locations, ActivityContext activityContext);

        object InvokeExpression(int expressionId, IList<Location> locations);

        IList<string> GetRequiredLocations(int expressionId);

        Expression GetExpressionTreeForExpression(int expressionId, IList<LocationReference> locationReferences);
    }

    public abstract class CompiledDataContext
    {
        private readonly IList<LocationReference> locationReferences;
        private readonly ActivityContext activityContext;
        private readonly IList<Location> locations;

        /// <summary>Over the variables behind these references in a running workflow.</summary>
        protected CompiledDataContext(IList<LocationReference> locationReferences, ActivityContext activityContext)
        {
            this.locationReferences = locationReferences;
            this.activityContext = activityContext;
        }

        /// <summary>Over these locations.</summary>
        protected CompiledDataContext(IList<Location> locations)
        {
            this.locations = locations;
        }

        /// <summary>Over no values, to build expression trees.</summary>
        protected CompiledDataContext(IList<LocationReference> locationReferences)
        {
        }

        public static object GetDataContextActivities(Activity compiledRoot, bool forImplementation)
        {
            return compiledRoot;
        }

        /// <summary>A new, empty array on each call: the stand-in keeps no data contexts between evaluations.</summary>
        public static CompiledDataContext[] GetCompiledDataContextCache(object dataContextActivities, ActivityContext activityContext, Activity compiledRoot, bool forImplementation, int compiledDataContextCount)
        {
            return new CompiledDataContext[compiledDataContextCount];
        }

        protected object GetVariableValue(int index)
        {
            return GetVariableLocation(index).Value;
        }

        protected void SetVariableValue(int index, object value)
        {
            GetVariableLocation(index).Value = value;
        }

        private Location GetVariableLocation(int index)
        {
            return locations != null ? locations[index] : activityContext.GetLocation(locationReferences[index]);
        }

        protected virtual void GetValueTypeValues()
        {
        }

        protected virtual void SetValueTypeValues()
        {
        }

        protected Expression RewriteExpressionTree(Expression originalExpression)
        {
            // Gives the tree back unchanged in this stub, whereas System.Activities rewrites it so
            // that reads of data context members become reads of the workflow's locations.
            return originalExpression;
        }

        public Location<T> GetLocation<T>(Func<T> getMethod, Action<T> setMethod, int expressionId, Activity compiledRootActivity, ActivityContext activityContext)
        {
            return new DelegateLocation<T>(getMethod, setMethod);
        }

        public Location<T> GetLocation<T>(Func<T> getMethod, Action<T> setMethod)
        {
            return new DelegateLocation<T>(getMethod, setMethod);
        }

        private sealed class DelegateLocation<T> : Location<T>
        {
            private readonly Func<T> getMethod;
            private readonly Action<T> setMethod;

            public DelegateLocation(Func<T> getMethod, Action<T> setMethod)
            {
                this.getMethod = getMethod;
                this.setMethod = setMethod;
            }

            public override T Value
            {
                get => getMethod();
                set => setMethod(value);
            }
        }
    }
}
