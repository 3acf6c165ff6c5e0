/*
 * List item that shows content but cannot be focused, tabbed to, selected, hovered or hit-tested.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace CatalogIPropsEditor.UserControl
{
    public class NonInteractiveListViewItem : ListViewItem
    {
        public NonInteractiveListViewItem()
        {
            Focusable = false;
            // With hit testing off, mouse input passes through. The overrides below also drop
            // hover, click and focus handling because they do not call the base.
            IsHitTestVisible = false;
            IsTabStop = false;
            Background = Brushes.Transparent;
        }

        protected override void OnMouseEnter(MouseEventArgs e)
        {
            // Prevent hover highlight
        }

        protected override void OnMouseLeftButtonDown(MouseButtonEventArgs e)
        {
            // Prevent selection
            e.Handled = true;
        }

        protected override void OnMouseRightButtonDown(MouseButtonEventArgs e)
        {
            e.Handled = true;
        }

        protected override void OnGotFocus(RoutedEventArgs e)
        {
            // Prevent focus
        }
    }
}
