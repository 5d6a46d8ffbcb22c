/*
 * Attaches to a DataGrid and, on each selection change, stores the grid's selected items in a
 * two-way bindable dependency property, then copies that value into the static
 * ScripProfilingVM.SelectedItem. The copy happens inside the property setter, so every code
 * assignment through SelectedItems updates both places.
 */
using CommonFrontEnd.SharedMemories;
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel
{
    public class ListBoxSelectedItemsBehavior :Behavior<DataGrid>
    {
        protected override void OnAttached()
        {
            AssociatedObject.SelectionChanged += ListBox_SelectionChanged;
        }

        protected override void OnDetaching()
        {
            AssociatedObject.SelectionChanged -= ListBox_SelectionChanged;
        }

        private void ListBox_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Both assignments go through the setter, so ScripProfilingVM.SelectedItem first gets
            // an empty list and then the grid's own SelectedItems collection.
            SelectedItems = new List<ScripMaster>();
            SelectedItems =  AssociatedObject.SelectedItems;
        }

        public object SelectedItems
        {
            get
            {
                return (object)GetValue(SelectedItemsProperty);
            }
            set
            {
                SetValue(SelectedItemsProperty, value);
                SelectionChanged();
            }
        }

        /// <summary>
        /// The registered type is IEnumerable while the wrapper exposes object; the default is
        /// null, and bindings are two-way unless stated otherwise.
        /// </summary>
        public static readonly DependencyProperty SelectedItemsProperty =
    DependencyProperty.Register("SelectedItems", typeof(IEnumerable), typeof(ListBoxSelectedItemsBehavior),
                                    new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.BindsTwoWayByDefault));


        private void SelectionChanged()
        {
            ScripProfilingVM.SelectedItem = SelectedItems;
        }

    }
}
