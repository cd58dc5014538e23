namespace SmartGraph
{
        using System;
        using System.Runtime.InteropServices;
        using System.Threading;

        internal sealed partial class __SGraph_EventProvider
        {
                /// <summary>
                /// Under the same lock as add and remove, unadvises every sink and releases the
                /// connection point; the container stays. What a failing release throws is
                /// swallowed, since this also runs from the finalizer.
                /// </summary>
                private void Cleanup()
                {
                        Monitor.Enter(this);
                        try
                        {
                                if(m_ConnectionPoint != null)
                                {
                                        foreach(__SGraph_SinkHelper lSinkHelper in m_aEventSinkHelpers)
                                                m_ConnectionPoint.Unadvise(lSinkHelper.m_dwCookie);
                                        Marshal.ReleaseComObject(m_ConnectionPoint);
                                }
                        }
                        catch(Exception)
                        {
                        }
                        finally
                        {
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                Monitor.Exit(this);
                        }
                }

                ~__SGraph_EventProvider()
                {
                        Cleanup();
                }
        }
}
