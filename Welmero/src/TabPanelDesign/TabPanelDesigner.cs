/*
 * Design-time support for tbTabPanel. On initialization it subscribes to selection and
 * component-change notifications, lazily builds a pair of designer verbs, and keeps the Enabled
 * state of the verb held in newPageVerb tied to whether the panel has any pages. That state is
 * recomputed each time Verbs is read and after every component change.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;
using Welmero.Components;

namespace TabPanelDesign
{
    internal class TabPanelDesigner : ParentControlDesigner
    {
        private DesignerVerbCollection verbs;
        private DesignerVerb newPageVerb;

        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
            AutoResizeHandles = true;

            ISelectionService selectionService = (ISelectionService)GetService(typeof(ISelectionService));
            if (selectionService != null)
                selectionService.SelectionChanged += OnSelectionChanged;

            // Component-change notifications let the verb state follow page edits without waiting
            // for the next read of Verbs.
            IComponentChangeService service = (IComponentChangeService)GetService(typeof(IComponentChangeService));
            if (service != null)
                service.ComponentChanged += OnComponentChanged;
        }

        public override DesignerVerbCollection Verbs
        {
            get
            {
                // The collection is built once on first read; newPageVerb is also first assigned
                // here, so UpdateVerbState has no effect until Verbs has been read.
                if (verbs == null)
                {
                    newPageVerb = new DesignerVerb("New Page", OnNewPage);
                    verbs = new DesignerVerbCollection();
                    verbs.Add(new DesignerVerb("Remove Page", AddDefaultPage));
                    verbs.Add(newPageVerb);
                }
                if (Control != null)
                {
                    // With zero pages the verb is disabled; once one page exists it becomes
                    // enabled.
                    newPageVerb.Enabled = ((tbTabPanel)Control).Pages.Count > 0;
                }
                return verbs;
            }
        }

        private void AddDefaultPage(object sender, EventArgs e)
        {
            tbTabPanel panel = (tbTabPanel)Component;
            panel.Pages.Add("Page", "Page");
        }

        private void OnNewPage(object sender, EventArgs e)
        {
            tbTabPanel panel = (tbTabPanel)Component;
        }

        private void OnSelectionChanged(object sender, EventArgs e)
        {
        }

        private void OnComponentChanged(object sender, ComponentChangedEventArgs e)
        {
            UpdateVerbState();
        }

        private void UpdateVerbState()
        {
            // The null check skips the refresh when a change arrives before Verbs has ever been
            // read.
            if (newPageVerb != null)
            {
                tbTabPanel panel = (tbTabPanel)Control;
                if (panel != null)
                {
                    newPageVerb.Enabled = panel.Pages.Count > 0;
                }
            }
        }
    }
}
