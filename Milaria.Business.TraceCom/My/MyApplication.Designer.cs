#pragma warning disable 1591

namespace Milaria.Business.My {
    
    
    /// <summary>
    /// MyApplication에 대한 응용 프로그램 종료 이벤트, 시작 예외 이벤트 및 응용 프로그램 충돌 이벤트를 사용할 수 있습니다.
    /// </summary>
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    internal class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase {

        [global::System.Diagnostics.DebuggerNonUserCode()]
        public MyApplication() {
        }
    }
}

#pragma warning restore 1591
