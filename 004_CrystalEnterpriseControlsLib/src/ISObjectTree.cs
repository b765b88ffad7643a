/*
 * Declares the COM interface of an object tree control that works with enterprise sessions.
 * Callers attach sessions, add columns, set a root filter per session, run actions by ID and
 * refresh. Sessions can be detached one at a time or all together. Every call goes straight to the
 * native control through the dispatch ID in its attribute.
 */
namespace CrystalEnterpriseControlsLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [ComImportAttribute()]
    [GuidAttribute("21123692-DC1F-11D2-BDB7-0010A4F29E70")]
    [TypeLibTypeAttribute(((short)(4160)))]
    public interface ISObjectTree {
        
        [DispId(-512)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [SpecialName()]
        void let_Font([In()] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp ppFont);
        
        /// <summary>
        /// The session crosses as a COM interface pointer taken from the managed EnterpriseSession
        /// wrapper.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void AddSession([In()] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(7)]
        void RemoveAllSessions();
        
        [DispId(9)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void RemoveCurrentSession();
        
        /// <summary>
        /// Header and property name both cross as BSTR strings, so a null string arrives at the
        /// native side as a null BSTR.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(8)]
        void AddColumn([MarshalAs(UnmanagedType.BStr)] string szHeader, [MarshalAs(UnmanagedType.BStr)] string szProperty);
        
        /// <summary>
        /// Returns an int rather than a bool, so callers must read the number themselves instead of
        /// treating it as true or false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(10)]
        int IsLoggedOn();
        
        /// <summary>
        /// The action ID is passed through as a raw int with no range check on the managed side.
        /// </summary>
        [DispId(14)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void DoAction([In()] int lActionID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(15)]
        void FindDialog([In()] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession);
        
        /// <summary>
        /// The filter is always given together with a session, which ties each root filter to that
        /// particular session.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(17)]
        void SetRootFilter([In()] [MarshalAs(UnmanagedType.Interface)] CrystalEnterpriseLib.EnterpriseSession pInfoSession, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrRootFilter);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(20)]
        void AddBorder();
        
        [DispId(21)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        void DeleteRenameOption();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void Logon();
        
        /// <summary>
        /// pObj is optional and defaults to null, so Refresh() may be called with no argument.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(31)]
        void Refresh([In()] [MarshalAs(UnmanagedType.Interface)] [Optional()] [DefaultParameterValue(null)] CrystalInfoStoreLib.InfoObject pObj);
    }
}
