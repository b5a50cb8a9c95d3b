/*
 * Exposes a COM object's event interface to .NET code through its connection point. The
 * constructor stores the container, Init then finds the connection point and creates the
 * sink-helper list, and Dispose calls Unadvise.
 */
namespace NorlaTia
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class _DSolvetroWebCtrlEvents_EventProvider : _DSolvetroWebCtrlEvents_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint coconnPoint = null;
            // The event interface ID is built from a 16-byte array in the Guid(byte[]) layout.
            Guid IID__DSolvetroWebCtrlEvents = new Guid(new byte[] { 0xa9, 0x65, 0x0a, 0x2a, 0xd4, 0xe8, 0x0f, 0x42, 0x83, 0x5a, 0xce, 0xe7, 0xb8, 0xc4, 0x60, 0x94 });
            // The constructor must already have set the container, or this call fails on null.
            m_ConnectionPointContainer.FindConnectionPoint(ref IID__DSolvetroWebCtrlEvents, out coconnPoint);
            m_ConnectionPoint = coconnPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        public _DSolvetroWebCtrlEvents_EventProvider(Object RCWObj)
        {
            // A null RCWObj passes this cast; any other object that lacks the interface throws
            // InvalidCastException.
            m_ConnectionPointContainer = (IConnectionPointContainer) RCWObj;
        }

        public void Dispose()
        {
            Unadvise();
            // Called after Unadvise, so finalization is skipped only once Unadvise has returned.
            GC.SuppressFinalize(this);
        }

    }
}
