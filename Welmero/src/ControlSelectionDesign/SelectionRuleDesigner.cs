/*
 * Designer that limits which resize handles a control shows at design time, based on a boolean
 * property of the designed component; if the property is absent, the base designer's rules are
 * kept.
 */
using App.Startup;
using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms.Design;

namespace ControlSelectionDesign
{
  internal class SelectionRuleDesigner : ControlDesigner
  {
    [MethodImpl(MethodImplOptions.NoInlining)]
    [DebuggerNonUserCode]
    public SelectionRuleDesigner() => StartupHelper.Initialize();

    public override SelectionRules SelectionRules
    {
      [MethodImpl(MethodImplOptions.NoInlining)] get
      {
        SelectionRules selectionRules = base.SelectionRules;
        // The property name comes from a resource lookup; when the component has no such property
        // the indexer yields null and the base rules are returned unchanged.
        PropertyDescriptor propertyDescriptor = GetComponentProperties(this.Component)[ResourceStrings.StringLookup.p18xvyBBA(228276)];
        if (propertyDescriptor != null)
        {
          bool flag = Conversions.ToBoolean(propertyDescriptor.GetValue(this.Component));
          // True allows only vertical sizing (top and bottom handles), so the width cannot be
          // dragged; false enables all four edges.
          if (flag)
            selectionRules = SelectionRules.Moveable | SelectionRules.Visible | SelectionRules.TopSizeable | SelectionRules.BottomSizeable;
          else
            selectionRules = SelectionRules.Moveable | SelectionRules.Visible | SelectionRules.TopSizeable | SelectionRules.BottomSizeable | SelectionRules.LeftSizeable | SelectionRules.RightSizeable;
        }
        return selectionRules;
      }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static PropertyDescriptorCollection GetComponentProperties(
      object component)
    {
      // Reads properties through TypeDescriptor, so the lookup uses the component's type
      // descriptor rather than plain reflection.
      return TypeDescriptor.GetProperties(component);
    }
  }
}
