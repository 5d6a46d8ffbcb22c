/*
 * Holds one object in the Data dependency property of a Freezable, and CreateInstanceCore supplies
 * the new BindingProxy that Freezable needs whenever it clones an instance.
 */
using System.Windows;

namespace CommonFrontEnd.Common
{
    public class BindingProxy : Freezable
    {
        protected override Freezable CreateInstanceCore()
        {
            return new BindingProxy();
        }

        public object Data
        {
            get { return this.GetValue(DataProperty); }
            set { this.SetValue(DataProperty, value); }
        }

        public static readonly DependencyProperty DataProperty = DependencyProperty.Register("Data", typeof(object), typeof(BindingProxy));
    }
}
