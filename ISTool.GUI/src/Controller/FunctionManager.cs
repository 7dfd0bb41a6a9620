using System;
using System.ComponentModel.Composition.Hosting;
using ISTool.GUI.Interfaces;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// 機能ライブラリ(プログラムフォルダのDLL)をMEFで取得する
    /// </summary>
    public static class FunctionManager
    {
        private const string CONTRACT_NAME = "ISToolFunctionManager";

        private static readonly Lazy<IFunctionManager> m_instance = new Lazy<IFunctionManager>(() =>
        {
            var container = new CompositionContainer(new DirectoryCatalog(AppDomain.CurrentDomain.BaseDirectory, "*.dll"));
            return container.GetExportedValue<IFunctionManager>(CONTRACT_NAME);
        });

        public static IFunctionManager Instance => m_instance.Value;
    }
}
