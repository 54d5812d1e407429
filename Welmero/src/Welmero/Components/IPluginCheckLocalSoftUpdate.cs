using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>Finds updates of the apps kept on this computer and lists them.</summary>
    public interface IPluginCheckLocalSoftUpdate : IPlugin
    {
        delegate void HasUpdateLocalSoftUpdateEventHandler(object sender, Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdateSoft);
        delegate void UpdateLoalSoftUpdateCountEventHandler(object sender, int count);

        event HasUpdateLocalSoftUpdateEventHandler HasUpdateLocalSoftUpdate;
        event UpdateLoalSoftUpdateCountEventHandler UpdateLoalSoftUpdateCount;

        void CheckLocalSoftUpdate();
        void HasLocalSoftUpdate(Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdateSoft);
        void LoadUpdateSoft(Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdateSoft);
        void LoadList(Dictionary<FileSharingPackageInfo, List<SoftUpdatePara>> dictUpdate);
        bool InsertRow(FileSharingPackageInfo e, List<SoftUpdatePara> lstPara, ref bool m_exist);
    }
}
