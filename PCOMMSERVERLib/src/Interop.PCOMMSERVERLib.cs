/*
 * Two sealed classes each implement an events interface by forwarding every incoming callback,
 * with its arguments unchanged, to a matching public delegate field. If that field is null, the
 * call does nothing. Owning code in the same assembly creates an instance through the internal
 * constructor and assigns the delegate fields. Only after a field is set does an event reach a
 * handler.
 */
namespace PCOMMSERVERLib
{
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// These attributes hide the type from type-library browsers and generate no class interface
    /// for it, so it is reached only through the events interface it implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IPmacNCEvents_SinkHelper : _IPmacNCEvents
    {
        /// <summary>
        /// Each handler field starts null, meaning no listener. Plain assignment replaces any
        /// earlier handler, while assigning a combined delegate lets several handlers receive one
        /// event.
        /// </summary>
        public _IPmacNCEvents_ErrorEventHandler m_ErrorDelegate = null;
        public _IPmacNCEvents_MessageEventHandler m_MessageDelegate = null;
        public _IPmacNCEvents_ProgressEventHandler m_ProgressDelegate = null;
        public _IPmacNCEvents_MessageQueryEventHandler m_MessageQueryDelegate = null;
        public _IPmacNCEvents_SearchProgressEventHandler m_SearchProgressDelegate = null;
        public _IPmacNCEvents_ChangeEventHandler m_ChangeDelegate = null;
        public _IPmacNCEvents_ClearErrorEventHandler m_ClearErrorDelegate = null;
        public _IPmacNCEvents_DataReadyEventHandler m_DataReadyDelegate = null;
        /// <summary>
        /// Starts at zero and is public so the owner can keep a registration value with the sink;
        /// nothing in this class reads or changes it.
        /// </summary>
        public int m_dwCookie = 0;

        /// <summary>
        /// Being internal, the constructor lets only code in this assembly create sinks, which
        /// keeps their wiring with the owner.
        /// </summary>
        internal _IPmacNCEvents_SinkHelper()
        {
        }

        /// <summary>
        /// If m_ErrorDelegate is null, Error returns without effect. Otherwise all seven arguments
        /// go to the handler in the same order.
        /// </summary>
        public void Error(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult, string mcMessage)
        {
            if (m_ErrorDelegate != null)
                this.m_ErrorDelegate(i, ncerrormode, ncerrortype, ncaxis, numParams, mcResult, mcMessage);
        }

        public void Message(int i, string mcMessage)
        {
            if (m_MessageDelegate != null)
                this.m_MessageDelegate(i, mcMessage);
        }

        public void Progress(int i, int percentComplete)
        {
            if (m_ProgressDelegate != null)
                this.m_ProgressDelegate(i, percentComplete);
        }

        public void MessageQuery(int i, int qID, string mcQuestion)
        {
            if (m_MessageQueryDelegate != null)
                this.m_MessageQueryDelegate(i, qID, mcQuestion);
        }

        public void SearchProgress(int i, int percentComplete)
        {
            if (m_SearchProgressDelegate != null)
                this.m_SearchProgressDelegate(i, percentComplete);
        }

        /// <summary>
        /// cKCoord arrives as a plain object and is passed on uncast, so the handler must check its
        /// runtime type itself.
        /// </summary>
        public void Change(int i, int propMask, object cKCoord)
        {
            if (m_ChangeDelegate != null)
                this.m_ChangeDelegate(i, propMask, cKCoord);
        }

        /// <summary>
        /// ClearError matches Error's parameters except that it has no message string.
        /// </summary>
        public void ClearError(int i, NCERRORMODE ncerrormode, NCERRORTYPE ncerrortype, int ncaxis, int numParams, short mcResult)
        {
            if (m_ClearErrorDelegate != null)
                this.m_ClearErrorDelegate(i, ncerrormode, ncerrortype, ncaxis, numParams, mcResult);
        }

        public void DataReady(int i)
        {
            if (m_DataReadyDelegate != null)
                this.m_DataReadyDelegate(i);
        }
    }


    /// <summary>
    /// This class follows the same forwarding pattern as the sink above, but for the device event
    /// interface, which has six events.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IPmacDeviceEvents_SinkHelper : _IPmacDeviceEvents
    {
        public _IPmacDeviceEvents_MessageEventHandler m_MessageDelegate = null;
        public _IPmacDeviceEvents_ProgressEventHandler m_ProgressDelegate = null;
        public _IPmacDeviceEvents_ErrorEventHandler m_ErrorDelegate = null;
        public _IPmacDeviceEvents_InterruptEventHandler m_InterruptDelegate = null;
        public _IPmacDeviceEvents_UnsolicitedEventHandler m_UnsolicitedDelegate = null;
        public _IPmacDeviceEvents_DataReadyEventHandler m_DataReadyDelegate = null;
        /// <summary>
        /// Like the other sink's cookie, it starts at zero and nothing here reads it.
        /// </summary>
        public int m_dwCookie = 0;

        internal _IPmacDeviceEvents_SinkHelper()
        {
        }

        /// <summary>
        /// isSent is forwarded exactly as received, so the handler alone gives it meaning.
        /// </summary>
        public void Message(int i, string mcMessage, bool isSent)
        {
            if (m_MessageDelegate != null)
                this.m_MessageDelegate(i, mcMessage, isSent);
        }

        public void Progress(int i, int percentComplete)
        {
            if (m_ProgressDelegate != null)
                this.m_ProgressDelegate(i, percentComplete);
        }

        public void Error(int i, string mcErrorSource, int mcResult, int mcError, string mcErrorMessage)
        {
            if (m_ErrorDelegate != null)
                this.m_ErrorDelegate(i, mcErrorSource, mcResult, mcError, mcErrorMessage);
        }

        public void Interrupt(int i, int mcInterrupt)
        {
            if (m_InterruptDelegate != null)
                this.m_InterruptDelegate(i, mcInterrupt);
        }

        public void Unsolicited(int i, string mcMessage)
        {
            if (m_UnsolicitedDelegate != null)
                this.m_UnsolicitedDelegate(i, mcMessage);
        }

        public void DataReady(int i)
        {
            if (m_DataReadyDelegate != null)
                this.m_DataReadyDelegate(i);
        }
    }
}
