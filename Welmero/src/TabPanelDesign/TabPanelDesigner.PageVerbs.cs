/*
 * Provides the design-time behavior for a tbTabPanel, exposing two designer verbs: one adds a page
 * and one removes the selected page. The remove verb is enabled only while the panel has at least
 * one page. Initialize subscribes to the selection and component-change services, and each
 * component change recalculates that state through RefreshVerbState. The verb collection is built
 * lazily on the first read of Verbs, and refreshes before then do nothing.
 */
namespace TabPanelDesign
{
    using System;
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using System.Diagnostics;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms.Design;
    using Welmero.Components;

    internal class TabPanelDesigner : ParentControlDesigner
    {
        /// <summary>
        /// Stays null until the Verbs getter first runs. removePageVerb is kept in its own field so
        /// its Enabled flag can be changed later without searching the collection.
        /// </summary>
        private DesignerVerbCollection verbs;
        private DesignerVerb removePageVerb;

        [MethodImpl(MethodImplOptions.NoInlining), DebuggerNonUserCode]
        public TabPanelDesigner()
        {
            App.Startup.StartupHelper.Initialize();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
            this.AutoResizeHandles = true;

            // Either service may be missing from the host, in which case its handler is not
            // attached. Verb state is then updated only when Verbs is read.
            ISelectionService service = (ISelectionService) this.GetService(typeof(ISelectionService));
            if (service != null)
            {
                service.SelectionChanged += new EventHandler(this.OnSelectionChanged);
            }

            IComponentChangeService changeService = (IComponentChangeService) this.GetService(typeof(IComponentChangeService));
            if (changeService != null)
            {
                changeService.ComponentChanged += new ComponentChangedEventHandler(this.OnComponentChanged);
            }

            tbTabPanel control = (tbTabPanel) component;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnAddPage(object sender, EventArgs e)
        {
            tbTabPanel control = (tbTabPanel) base.Component;
            control.Pages.Add(ResourceStrings.StringLookup.p18xvyBBA(234218), ResourceStrings.StringLookup.p18xvyBBA(234230));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnRemovePage(object sender, EventArgs e)
        {
            tbTabPanel control = (tbTabPanel) base.Component;
            // This removes whatever SelectedPage returns. The verb that triggers it is disabled
            // when Pages.Count is 0.
            control.Pages.Remove(control.SelectedPage);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnSelectionChanged(object sender, EventArgs e)
        {
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnComponentChanged(object sender, ComponentChangedEventArgs e)
        {
            this.RefreshVerbState();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshVerbState()
        {
            // removePageVerb is created only inside the Verbs getter, so a component change before
            // verbs are requested is ignored.
            if (this.removePageVerb == null)
            {
                return;
            }
            tbTabPanel panel = (tbTabPanel) this.Control;
            if (panel == null)
            {
                return;
            }
            // For example, a Count of 0 disables the verb, and a Count of 1 or more enables it.
            this.removePageVerb.Enabled = panel.Pages.Count > 0;
        }

        public override DesignerVerbCollection Verbs
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                if (this.verbs == null)
                {
                    this.removePageVerb = new DesignerVerb(ResourceStrings.StringLookup.p18xvyBBA(234190), new EventHandler(this.OnRemovePage));
                    this.verbs = new DesignerVerbCollection();
                    this.verbs.Add(new DesignerVerb(ResourceStrings.StringLookup.p18xvyBBA(234204), new EventHandler(this.OnAddPage)));
                    this.verbs.Add(this.removePageVerb);
                }
                // Enabled is recalculated on every read, so the returned verbs are current even
                // when no change service was available.
                if (this.Control != null)
                {
                    this.removePageVerb.Enabled = ((tbTabPanel) this.Control).Pages.Count > 0;
                }
                return this.verbs;
            }
        }
    }
}
