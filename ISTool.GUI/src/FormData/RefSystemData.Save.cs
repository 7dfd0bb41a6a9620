using CcModel;
using System;
using System.Linq;

namespace ISTool.GUI.FormData
{
    public partial class RefSystemData
    {
        public partial class RefSystemInfo
        {
            /// <summary>
            /// 冷媒系統をモデルへ追加 (未登録の機器は室外機 OC・ポンプ PU・室内機 Unknown として作成)
            /// </summary>
            public void SaveToModel(CC cc)
            {
                Func<int, Type, Unit> unit = (adr, type) => cc.Units[adr] ?? cc.Units.Add(type, adr);
                if (IsAic && cc.Units[Oc.Value] is AIC)
                {
                    cc.RefSystem.Add((AIC)cc.Units[Oc.Value]);
                    return;
                }
                var oc = unit(Oc.Value, typeof(OC)) as OutdoorUnit;
                if (oc == null) return;
                cc.RefSystem.Add(oc, SubOcs.Select(a => unit(a, typeof(OC)))
                    .Concat(Ics.Select(a => unit(a, typeof(Unknown))))
                    .Concat(Pumps.Select(a => unit(a, typeof(PU)))).Where(u => u != null).ToList());
            }
        }
    }
}
