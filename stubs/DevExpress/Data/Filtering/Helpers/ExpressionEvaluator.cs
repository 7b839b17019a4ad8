/*
 * Resolves fields through DataValues.Get, applying the given descriptors only to the object's own
 * properties.
 */
using System.ComponentModel;

namespace DevExpress.Data.Filtering.Helpers
{
    /// <summary>Evaluates a criterion against objects whose properties the descriptor collection describes.</summary>
    public class ExpressionEvaluator
    {
        readonly PropertyDescriptorCollection properties;
        readonly CriteriaOperator criteria;

        public ExpressionEvaluator(PropertyDescriptorCollection properties, CriteriaOperator criteria)
        {
            this.properties = properties; this.criteria = criteria;
        }

        public object Evaluate(object theObject)
        {
            if (ReferenceEquals(criteria, null)) return null;
            return criteria.Eval(name => DataValues.Get(theObject, name, properties));
        }

        public bool Fit(object theObject) { return Evaluate(theObject) is bool b && b; }
    }
}
