using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using App.Application;
using App.Computer;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.MyServices.Internal;

namespace App.MyServices
{
    [StandardModule]
    [GeneratedCode("MyTemplate", "8.0.0.0")]
    [HideModuleName]
    internal sealed class MyProject
    {

        private static readonly ContextProvider<MyComputer> computerProvider;

        private static readonly ContextProvider<MyApplication> applicationProvider;

        private static readonly ContextProvider<Microsoft.VisualBasic.ApplicationServices.User> userProvider;

        private static readonly ContextProvider<WebServicesHolder> webServicesProvider;

        [MethodImpl(MethodImplOptions.NoInlining)]
        [DebuggerNonUserCode]
        static MyProject()
        {
            computerProvider = new ContextProvider<MyComputer>();
            applicationProvider = new ContextProvider<MyApplication>();
            userProvider = new ContextProvider<Microsoft.VisualBasic.ApplicationServices.User>();
            webServicesProvider = new ContextProvider<WebServicesHolder>();
        }

        [HelpKeyword("My.Computer")]
        internal static MyComputer Computer
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            get => computerProvider.GetInstance();
        }

        [HelpKeyword("My.Application")]
        internal static MyApplication Application
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            get => applicationProvider.GetInstance();
        }

        [HelpKeyword("My.User")]
        internal static Microsoft.VisualBasic.ApplicationServices.User User
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            get => userProvider.GetInstance();
        }

        [HelpKeyword("My.WebServices")]
        internal static WebServicesHolder WebServices
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            get => webServicesProvider.GetInstance();
        }

        [MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
        [EditorBrowsable(EditorBrowsableState.Never)]
        internal sealed class WebServicesHolder
        {

            [MethodImpl(MethodImplOptions.NoInlining)]
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            public override bool Equals(object obj) => base.Equals(RuntimeHelpers.GetObjectValue(obj));

            [MethodImpl(MethodImplOptions.NoInlining)]
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            public override int GetHashCode() => base.GetHashCode();

            [MethodImpl(MethodImplOptions.NoInlining)]
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            internal new Type GetType() => typeof(WebServicesHolder);

            [MethodImpl(MethodImplOptions.NoInlining)]
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            public override string ToString() => base.ToString();

            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            private static T Create__Instance__<T>(T instance) where T : new()
            {
                if ((object)instance == null)
                {
                    return new T();
                }

                return instance;
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            private void Dispose__Instance__<T>(ref T instance)
            {
                instance = default(T);
            }

            [MethodImpl(MethodImplOptions.NoInlining)]
            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            public WebServicesHolder()
            {
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        [ComVisible(false)]
        internal sealed class ContextProvider<T> where T : new()
        {

            private readonly ContextValue<T> context = new ContextValue<T>();

            [MethodImpl(MethodImplOptions.NoInlining)]
            [DebuggerHidden]
            [SpecialName]
            internal T GetInstance()
            {
                var result = context.Value;
                if ((object)result == null)
                {
                    result = new T();
                    context.Value = result;
                }

                return result;
            }
        }
    }
}
