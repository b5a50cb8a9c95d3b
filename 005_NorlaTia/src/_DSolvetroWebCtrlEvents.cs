namespace NorlaTia
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>The control's event interface. The control raises no events, so it has no members.</summary>
    [Guid("2a0a65a9-e8d4-420f-835a-cee7b8c46094")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DSolvetroWebCtrlEvents
    {
    }

    /// <summary>The .NET face of _DSolvetroWebCtrlEvents; the runtime hands its event calls to the provider.</summary>
    [ComEventInterface(typeof(_DSolvetroWebCtrlEvents), typeof(_DSolvetroWebCtrlEvents_EventProvider))]
    [ComVisible(false)]
    public interface _DSolvetroWebCtrlEvents_Event
    {
    }

    /// <summary>A sink the provider advises on the control's connection point; its cookie undoes the advise.</summary>
    [ClassInterface(ClassInterfaceType.None)]
    internal sealed class _DSolvetroWebCtrlEvents_SinkHelper : _DSolvetroWebCtrlEvents
    {
        public int m_dwCookie;
    }

    internal sealed partial class _DSolvetroWebCtrlEvents_EventProvider
    {
        ~_DSolvetroWebCtrlEvents_EventProvider()
        {
            Unadvise();
        }

        /// <summary>Unadvises every sink and releases the connection point; Dispose and the finalizer run it.</summary>
        private void Unadvise()
        {
            lock (this)
            {
                try
                {
                    if (m_ConnectionPoint == null) return;
                    foreach (_DSolvetroWebCtrlEvents_SinkHelper sink in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                }
                catch (Exception)
                {
                }
            }
        }
    }
}
