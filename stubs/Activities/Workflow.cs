// Stand-in for the workflow runtime (System.Activities, System.Activities.Statements,
// System.Activities.Expressions, Microsoft.VisualBasic.Activities), which no registry serves here.
// It runs an activity tree for real, with only the members that this project calls. Expressions
// are evaluated through the compiled expression root attached to the enclosing activity; no VB is
// compiled at run time.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Linq.Expressions;
using System.Activities.Expressions;

namespace System.Activities
{
    public abstract class Activity
    {
        internal ICompiledExpressionRoot CompiledExpressionRoot;
        internal IList<string> Namespaces;
        internal IList<AssemblyReference> References;

        public string DisplayName { get; set; }

        public Func<Activity> Implementation { get; set; }

        // Runs the implementation's tree in a scope of its own, under this activity's compiled root.
        protected internal virtual void Execute(ActivityContext context)
        {
            var implementation = Implementation?.Invoke();
            implementation?.Execute(new ActivityContext { ExpressionRoot = CompiledExpressionRoot ?? context.ExpressionRoot });
        }
    }

    public abstract class Activity<T> : Activity
    {
        internal abstract T Evaluate(ActivityContext context);
    }

    /// <summary>One scope: the locations visible in it (outermost first) and its data-context cache.</summary>
    public class ActivityContext
    {
        private readonly List<LocationReference> references = new List<LocationReference>();
        private readonly List<Location> locations = new List<Location>();
        internal ICompiledExpressionRoot ExpressionRoot;
        internal CompiledDataContext[] DataContexts;

        public ActivityContext()
        {
        }

        internal ActivityContext(ActivityContext parent)
        {
            references.AddRange(parent.references);
            locations.AddRange(parent.locations);
            ExpressionRoot = parent.ExpressionRoot;
        }

        internal IList<LocationReference> VisibleLocations => references.AsReadOnly();

        public void Declare(LocationReference reference, Location location)
        {
            references.Add(reference);
            locations.Add(location);
        }

        internal Location GetLocation(LocationReference reference)
        {
            int index = references.LastIndexOf(reference);
            return index >= 0 ? locations[index] : throw new InvalidOperationException($"Location '{reference.Name}' is not visible here.");
        }

        public T GetValue<T>(LocationReference reference) => (T)GetLocation(reference).Value;
    }

    public abstract class LocationReference
    {
        public string Name { get; set; }

        public Type Type { get; protected set; }
    }

    public abstract class Location
    {
        public object Value { get; set; }
    }

    public class Location<T> : Location
    {
        public new T Value
        {
            get => base.Value is T value ? value : default;
            set => base.Value = value;
        }
    }

    public class DelegateInArgument<T> : LocationReference
    {
        public DelegateInArgument()
        {
            Type = typeof(T);
        }
    }

    public class InArgument<T>
    {
        public InArgument()
        {
        }

        public InArgument(Activity<T> expression)
        {
            Expression = expression;
        }

        public Activity<T> Expression { get; set; }

        public int EvaluationOrder { get; set; }

        public static implicit operator InArgument<T>(Activity<T> expression) => new InArgument<T>(expression);

        internal T Get(ActivityContext context) => Expression == null ? default : Expression.Evaluate(context);
    }

    public abstract class ActivityDelegate
    {
        public string DisplayName { get; set; }

        public Activity Handler { get; set; }

        // Binds the delegate arguments to the values in a new scope and runs the handler there.
        internal void Run(ActivityContext context, params (LocationReference Argument, Location Value)[] arguments)
        {
            var scope = new ActivityContext(context);
            foreach (var (argument, value) in arguments)
            {
                scope.Declare(argument, value);
            }
            Handler?.Execute(scope);
        }
    }

    public class ActivityAction<T> : ActivityDelegate
    {
        public DelegateInArgument<T> Argument { get; set; }

        internal void Invoke(ActivityContext context, T argument) => Run(context, (Argument, new Location<T> { Value = argument }));
    }

    public class ActivityAction<T1, T2> : ActivityDelegate
    {
        public DelegateInArgument<T1> Argument1 { get; set; }

        public DelegateInArgument<T2> Argument2 { get; set; }

        internal void Invoke(ActivityContext context, T1 argument1, T2 argument2) =>
            Run(context, (Argument1, new Location<T1> { Value = argument1 }), (Argument2, new Location<T2> { Value = argument2 }));
    }

    public static class WorkflowInvoker
    {
        /// <summary>
        /// Returns nothing, whereas the library's WorkflowInvoker.Invoke returns a dictionary of
        /// the workflow's output arguments. Each call starts from an empty scope, so nothing
        /// declared in one run reaches the next.
        /// </summary>
        public static void Invoke(Activity workflow) => workflow.Execute(new ActivityContext());
    }
}

namespace System.Activities.Statements
{
    /// <summary>
    /// Has no Variables collection, unlike the library's Sequence, so it declares no locations of
    /// its own; its children run in the caller's scope.
    /// </summary>
    public class Sequence : Activity
    {
        public Collection<Activity> Activities { get; } = new Collection<Activity>();

        protected internal override void Execute(ActivityContext context)
        {
            foreach (var activity in Activities)
            {
                activity.Execute(context);
            }
        }
    }
}

namespace System.Activities.Expressions
{
    public class Literal<T> : Activity<T>
    {
        public T Value { get; set; }

        internal override T Evaluate(ActivityContext context) => Value;
    }

    public class AssemblyReference
    {
        public Reflection.AssemblyName AssemblyName { get; set; }
    }

    public static class TextExpression
    {
        /// <summary>
        /// The namespaces and references stored by these two setters are never read here, since
        /// nothing is compiled; the library uses them to compile VB expressions.
        /// </summary>
        public static void SetNamespacesForImplementation(Activity target, IList<string> namespaceNames) => target.Namespaces = namespaceNames;

        public static void SetReferencesForImplementation(Activity target, IList<AssemblyReference> references) => target.References = references;
    }

    public static class CompiledExpressionInvoker
    {
        public static void SetCompiledExpressionRootForImplementation(Activity target, ICompiledExpressionRoot compiledExpressionRoot) =>
            target.CompiledExpressionRoot = compiledExpressionRoot;
    }

    public interface ICompiledExpressionRoot
    {
        string GetLanguage();

        bool CanExecuteExpression(Type expressionType, string expressionText, bool isReference, IList<LocationReference> locations, out int expressionId);

        object InvokeExpression(int expressionId, IList<LocationReference> locations, ActivityContext activityContext);

        object InvokeExpression(int expressionId, IList<Location> locations);

        IList<string> GetRequiredLocations(int expressionId);

        Expression GetExpressionTreeForExpression(int expressionId, IList<LocationReference> locationReferences);
    }

    /// <summary>
    /// Base of the compiled typed data contexts: reads and writes location values by index, either
    /// through the scope's references or straight from a list of locations.
    /// </summary>
    public abstract class CompiledDataContext
    {
        private readonly IList<LocationReference> locationReferences;
        private readonly ActivityContext activityContext;
        private readonly IList<Location> locations;

        protected CompiledDataContext(IList<LocationReference> locationReferences, ActivityContext activityContext)
        {
            this.locationReferences = locationReferences;
            this.activityContext = activityContext;
        }

        protected CompiledDataContext(IList<Location> locations)
        {
            this.locations = locations;
        }

        protected CompiledDataContext(IList<LocationReference> locationReferences)
        {
            this.locationReferences = locationReferences;
        }

        protected object GetVariableValue(int index) => GetLocation(index).Value;

        protected void SetVariableValue(int index, object value) => GetLocation(index).Value = value;

        private Location GetLocation(int index) => locations != null ? locations[index] : activityContext.GetLocation(locationReferences[index]);

        protected virtual void GetValueTypeValues()
        {
        }

        protected virtual void SetValueTypeValues()
        {
        }

        protected static object GetDataContextActivities(Activity compiledRoot, bool forImplementation) => compiledRoot;

        // One array per scope: the contexts are reused within a scope and fresh in the next.
        protected static CompiledDataContext[] GetCompiledDataContextCache(object dataContextActivities, ActivityContext activityContext, Activity compiledRoot, bool forImplementation, int compiledDataContextCount) =>
            activityContext.DataContexts ??= new CompiledDataContext[compiledDataContextCount];

        /// <summary>
        /// Turns a parameterless lambda that reads this context's location-named members into one
        /// that reads those locations from an ActivityContext parameter.
        /// </summary>
        protected Expression RewriteExpressionTree(Expression originalExpression)
        {
            var context = Expression.Parameter(typeof(ActivityContext), "context");
            var body = new LocationReader(locationReferences, context).Visit(((LambdaExpression)originalExpression).Body);
            return Expression.Lambda(body, context);
        }

        private sealed class LocationReader : ExpressionVisitor
        {
            private readonly IList<LocationReference> locationReferences;
            private readonly ParameterExpression context;

            public LocationReader(IList<LocationReference> locationReferences, ParameterExpression context)
            {
                this.locationReferences = locationReferences;
                this.context = context;
            }

            protected override Expression VisitMember(MemberExpression node)
            {
                var reference = typeof(CompiledDataContext).IsAssignableFrom(node.Expression?.Type)
                    ? locationReferences.LastOrDefault(candidate => candidate.Name == node.Member.Name)
                    : null;
                return reference == null
                    ? base.VisitMember(node)
                    : Expression.Call(context, nameof(ActivityContext.GetValue), new[] { node.Type }, Expression.Constant(reference, typeof(LocationReference)));
            }
        }
    }
}

namespace Microsoft.VisualBasic.Activities
{
    using System;
    using System.Activities;

    /// <summary>A VB expression, evaluated through the compiled expression root of its scope.</summary>
    public class VisualBasicValue<T> : Activity<T>
    {
        public VisualBasicValue(string expressionText)
        {
            ExpressionText = expressionText;
        }

        public string ExpressionText { get; set; }

        /// <summary>
        /// With no compiled expression root, or one that does not know this text and type,
        /// evaluation throws NotSupportedException, where the library's VisualBasicValue would
        /// compile the expression at run time.
        /// </summary>
        internal override T Evaluate(ActivityContext context)
        {
            var locations = context.VisibleLocations;
            if (context.ExpressionRoot == null || !context.ExpressionRoot.CanExecuteExpression(typeof(T), ExpressionText, false, locations, out int expressionId))
            {
                throw new NotSupportedException($"No compiled form of the expression '{ExpressionText}'.");
            }
            return (T)context.ExpressionRoot.InvokeExpression(expressionId, locations, context);
        }
    }
}
