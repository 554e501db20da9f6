/*
 * Bridges a COM control's connection-point events to .NET delegates. Each subscription wraps one
 * delegate in a fresh _DVaxSIPUserAgentOCXEvents_SinkHelper, advises that sink on the control's
 * connection point, and keeps it in a list until the matching unsubscribe. Init looks up the
 * connection point lazily on the first subscription, and it is released again when the last sink
 * in the list is removed, so m_ConnectionPoint and m_aEventSinkHelpers are set and cleared as a
 * pair. Every add_ and remove_ pair runs the same steps under lock(this) and differs only in which
 * delegate field of the helper it writes or compares. One list serves every event kind, so a
 * removal scans past helpers that belong to other events.
 */
namespace VAXSIPUSERAGENTOCXLib
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Security;

    internal sealed partial class _DVaxSIPUserAgentOCXEvents_EventProvider : _DVaxSIPUserAgentOCXEvents_Event, IDisposable
    {
        /// <summary>
        /// Source object handed to the constructor, cast to IConnectionPointContainer. Init asks it
        /// for the connection point each time m_ConnectionPoint is null, so it is needed for the
        /// whole life of the provider, not just the first subscription.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per add_ call across all event kinds, in subscription order. It is
        /// null before the first subscription and again after the last one is removed, and the
        /// remove_ methods treat null as nothing to remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Connection point on which every helper is advised and unadvised. Null means no live
        /// connection, and every add_ method tests this field, not the list, to decide whether to
        /// call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point and starts an empty helper list. Callers hold lock(this)
        /// and call it only when m_ConnectionPoint is null. FindConnectionPoint reports failure as
        /// an exception through interop, which leaves both fields unchanged, so the next add_ call
        /// simply tries again.
        /// </summary>
        private void Init()
        {

            IConnectionPoint tmp;
            // FindConnectionPoint takes the interface identifier by reference, so it needs a local
            // variable. The value selects which outgoing interface's connection point the
            // container returns.
            Guid g = new Guid("{747FAA95-5D00-4EA1-9F1F-035D2A88FDA4}");
            m_ConnectionPointContainer.FindConnectionPoint(ref g,
out tmp);
            // tmp is already typed IConnectionPoint, so the cast leaves the reference unchanged.
            m_ConnectionPoint = (IConnectionPoint)tmp;
            // The list is created only here, right after the connection point, which keeps the two
            // fields set together.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Subscribes a handler by giving it its own sink object. Under the lock, Init runs if no
        /// connection exists, the new helper is advised on the connection point, and the cookie
        /// that Advise hands back is kept on the helper, because remove_OnSuccessToHold needs it
        /// for Unadvise.
        /// </summary>
        public void add_OnSuccessToHold(
_DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler
value)
        {
            lock(this)
            {
                // Lazy setup: the first subscription of any event kind, or the first after all
                // sinks were removed, performs the lookup. Later calls reuse the existing
                // connection point.
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                // Advise registers the helper as a sink and returns a cookie identifying this one
                // connection. If Advise throws, the helper is never added, so the list is
                // unchanged.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToHoldDelegate = value;
                // The list is the only place the provider keeps the helper and its cookie, which
                // is how a later remove_ call can find and unadvise it.
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Finds the first helper whose OnSuccessToHold delegate equals value, removes it from the
        /// list and unadvises its cookie; a value that matches nothing leaves everything as it was.
        /// Example: with list [A for OnIncomingCall, B for OnSuccessToHold], index 0 is skipped
        /// because its OnSuccessToHold field is null and index 1 matches; since count was 2, the
        /// connection point stays.
        /// </summary>
        public void remove_OnSuccessToHold(
_DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler value)
        {
            lock(this)
            {
                // A null list means no subscription is live, either because none was ever made or
                // because the last one was removed, so there is nothing to unadvise.
                if (m_aEventSinkHelpers == null)
                    return;

                // count is read once before the loop. It stays accurate because the loop exits
                // right after the only RemoveAt.
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    // Helpers for other event kinds have this field null and are skipped.
                    // Delegate.Equals matches on the same target and method, so a new delegate
                    // built from the same method on the same object still removes the stored one.
                    if ((helper.m_OnSuccessToHoldDelegate == null) ||
(!helper.m_OnSuccessToHoldDelegate.Equals(value)))
                        continue;

                    // The helper is taken out of the list before Unadvise. Both happen inside the
                    // lock, so no other add_ or remove_ call sees the list between the two steps.
                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    // count is the size before removal, so 1 means the list has just become empty.
                    // The connection point is then released and both fields are set to null, so
                    // the next add_ call runs Init again.
                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    // Stopping after the first match removes exactly one subscription per call and
                    // avoids indexing with the stale count after the list shrank.
                    break;
                }
            }
        }

        /// <summary>
        /// Only m_OnTryingToHoldDelegate is assigned on the new helper. That single filled field is
        /// how the remove_ methods tell helpers of different events apart in the shared list.
        /// </summary>
        public void add_OnTryingToHold(
_DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTryingToHoldDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Unsubscribes one OnTryingToHold handler. Example with two identical subscriptions: in
        /// list [H1, H2], both holding delegate d, removing d matches H1 at index 0, unadvises H1's
        /// cookie and stops, so H2 stays advised until a second remove call.
        /// </summary>
        public void remove_OnTryingToHold(
_DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnTryingToHoldDelegate == null) ||
(!helper.m_OnTryingToHoldDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Each call advises a separate sink, so three OnFailToHold handlers mean three entries in
        /// m_aEventSinkHelpers and three cookies on the connection point, kept in the order they
        /// were added.
        /// </summary>
        public void add_OnFailToHold(
_DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToHoldDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Passing a delegate that was never added, or null, removes nothing: Equals returns false
        /// for every helper, the loop ends and the connection point is left untouched.
        /// </summary>
        public void remove_OnFailToHold(
_DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToHoldDelegate == null) ||
(!helper.m_OnFailToHoldDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Takes lock(this) for the whole sequence, so a concurrent remove_ call cannot release the
        /// connection point between the null check and Advise.
        /// </summary>
        public void add_OnSuccessToUnHold(
_DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToUnHoldDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Worked teardown: one OnSuccessToUnHold handler is the only subscription, so count is 1.
        /// It is removed at index 0 and unadvised, the connection point's runtime wrapper is
        /// released through Marshal.ReleaseComObject, and both fields return to null.
        /// </summary>
        public void remove_OnSuccessToUnHold(
_DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSuccessToUnHoldDelegate == null) ||
(!helper.m_OnSuccessToUnHoldDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// If m_ConnectionPoint is already set by an earlier subscription of any kind, the lookup
        /// is skipped and the new helper joins the same connection point and list.
        /// </summary>
        public void add_OnTryingToUnHold(
_DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTryingToUnHoldDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The scan starts at index 0 and covers helpers of all event kinds. With list [X, Y, Z]
        /// where only Z holds this handler in m_OnTryingToUnHoldDelegate, indexes 0 and 1 are
        /// skipped, Z is removed, and the list shrinks to [X, Y].
        /// </summary>
        public void remove_OnTryingToUnHold(
_DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnTryingToUnHoldDelegate == null) ||
(!helper.m_OnTryingToUnHoldDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The helper reaches the list only after Advise has returned, so every listed helper
        /// carries a cookie from a successful Advise.
        /// </summary>
        public void add_OnFailToUnHold(
_DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToUnHoldDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removal uses the cookie recorded at subscription time. The connection point is given
        /// only that cookie, not the helper object.
        /// </summary>
        public void remove_OnFailToUnHold(
_DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToUnHoldDelegate == null) ||
(!helper.m_OnFailToUnHoldDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// After every earlier sink has been removed, subscribing here starts over:
        /// m_ConnectionPoint is null again, so Init looks the connection point up anew and creates
        /// a fresh list.
        /// </summary>
        public void add_OnIncomingDiagnostic(
_DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnIncomingDiagnosticDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A handler created again from the same method on the same object equals the stored one
        /// and removes it. One bound to another object does not match.
        /// </summary>
        public void remove_OnIncomingDiagnostic(
_DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnIncomingDiagnosticDelegate == null)
|| (!helper.m_OnIncomingDiagnosticDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Each helper wraps exactly one handler of one event kind. Subscribing the same method to
        /// OnIncomingDiagnostic and OnOutgoingDiagnostic produces two independent helpers with
        /// their own cookies.
        /// </summary>
        public void add_OnOutgoingDiagnostic(
_DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnOutgoingDiagnosticDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Only the OnOutgoingDiagnostic field is compared, so a helper created for
        /// OnIncomingDiagnostic with the very same delegate is skipped here even though the
        /// delegates are equal.
        /// </summary>
        public void remove_OnOutgoingDiagnostic(
_DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnOutgoingDiagnosticDelegate == null) ||
(!helper.m_OnOutgoingDiagnosticDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Worked count: after add_OnIncomingCall(a) and add_OnDTMFDigit(b), the list holds two
        /// helpers in that order and the connection point carries two advised sinks, one per call.
        /// </summary>
        public void add_OnDTMFDigit(
_DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnDTMFDigitDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Continuing that case, removing b reads count 2, skips the OnIncomingCall helper at index
        /// 0, then removes and unadvises index 1. Because count was not 1, the connection point and
        /// the remaining helper stay in place.
        /// </summary>
        public void remove_OnDTMFDigit(
_DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnDTMFDigitDelegate == null) ||
(!helper.m_OnDTMFDigitDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The lock is on the provider instance itself, so all add_ and remove_ calls on one
        /// provider run one at a time, whichever event they concern.
        /// </summary>
        public void add_OnPlayWaveDone(
_DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPlayWaveDoneDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Returns without work when the list is null, which also covers calling remove before any
        /// add; otherwise the method would dereference a null list.
        /// </summary>
        public void remove_OnPlayWaveDone(
_DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnPlayWaveDoneDelegate == null) ||
(!helper.m_OnPlayWaveDoneDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Init is reached only from add_ methods, so the connection point is not looked up until
        /// someone subscribes. Constructing the provider alone touches nothing but the container
        /// reference.
        /// </summary>
        public void add_OnMsgNOTIFY(
_DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnMsgNOTIFYDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// If Unadvise throws, the exception leaves the method after the helper has already been
        /// taken out of the list, and the count-1 teardown does not run.
        /// </summary>
        public void remove_OnMsgNOTIFY(
_DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnMsgNOTIFYDelegate == null) ||
(!helper.m_OnMsgNOTIFYDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Returns nothing to the caller. The cookie needed to undo the subscription lives only on
        /// the helper in the list, so unsubscribing goes through remove_OnTryingToUnRegister with
        /// an equal delegate.
        /// </summary>
        public void add_OnTryingToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTryingToUnRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Three subscriptions, with this handler at index 2: count is 3, indexes 0 and 1 are
        /// skipped, and index 2 is removed and unadvised. Because count was 3 rather than 1, the
        /// loop breaks without releasing anything.
        /// </summary>
        public void remove_OnTryingToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnTryingToUnRegisterDelegate == null) ||
(!helper.m_OnTryingToUnRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// No check for an existing equal delegate is made before advising, so subscribing twice is
        /// not a no-op; each call adds one helper and one connection.
        /// </summary>
        public void add_OnFailToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToUnRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// After the last helper goes, the fields are set to null inside the lock, so a following
        /// add_ call sees the null connection point and re-creates both through Init.
        /// </summary>
        public void remove_OnFailToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToUnRegisterDelegate == null) ||
(!helper.m_OnFailToUnRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The helper type is shared by all events. Which event a helper serves is recorded only by
        /// which of its delegate fields this method assigns, here m_OnSuccessToUnRegisterDelegate.
        /// </summary>
        public void add_OnSuccessToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToUnRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// With a null list, because no handler has been added since the provider was built, the
        /// method returns at once and makes no COM call.
        /// </summary>
        public void remove_OnSuccessToUnRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSuccessToUnRegisterDelegate == null)
|| (!helper.m_OnSuccessToUnRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Adding two different handlers for OnTryingToRegister gives two sinks, and each stays
        /// advised until it is removed by its own remove call.
        /// </summary>
        public void add_OnTryingToRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTryingToRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// When several helpers match, the one added earliest is found first, because the list
        /// keeps insertion order and the scan runs from index 0.
        /// </summary>
        public void remove_OnTryingToRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnTryingToRegisterDelegate == null) ||
(!helper.m_OnTryingToRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The cookie is an int from IConnectionPoint.Advise. It is stored unchanged in m_dwCookie
        /// and read back only by the matching remove method.
        /// </summary>
        public void add_OnFailToRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The null check on the helper's field comes first, so Equals is never called on the null
        /// field of a helper that belongs to another event.
        /// </summary>
        public void remove_OnFailToRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToRegisterDelegate == null) ||
(!helper.m_OnFailToRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// If the container cannot supply the connection point, the exception from Init propagates
        /// out of this method with m_ConnectionPoint still null and nothing advised.
        /// </summary>
        public void add_OnSuccessToRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Marshal.ReleaseComObject runs only on the path where the last helper is removed. With
        /// two or more helpers before removal, the connection point reference is kept for the
        /// remaining sinks.
        /// </summary>
        public void remove_OnSuccessToRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSuccessToRegisterDelegate == null) ||
(!helper.m_OnSuccessToRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The order matters: Init must precede Advise because Advise needs m_ConnectionPoint, and
        /// the cookie is known before the helper is listed, so any listed helper can be unadvised.
        /// </summary>
        public void add_OnFailToConnect(
_DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToConnectDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Unadvise is called on the same connection point the helper was advised on, because the
        /// field is replaced only after the list has emptied and been set to null.
        /// </summary>
        public void remove_OnFailToConnect(
_DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToConnectDelegate == null) ||
(!helper.m_OnFailToConnectDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Worked case after a full teardown: both fields are null, so this call runs Init, gets a
        /// new connection point and list, advises the helper, and the list count becomes 1.
        /// </summary>
        public void add_OnConnecting(
_DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnConnectingDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// One removal undoes one add, so a handler subscribed n times needs n remove calls before
        /// all of its OnConnecting helpers are gone.
        /// </summary>
        public void remove_OnConnecting(
_DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnConnectingDelegate == null) ||
(!helper.m_OnConnectingDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Handlers for ringing start and ringing stop are kept in separate helpers even when the
        /// same delegate is used for both, because each add call fills a single field.
        /// </summary>
        public void add_OnIncomingCallRingingStart(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnIncomingCallRingingStartDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The loop bound is the snapshot count. Each pass through the body either continues to the
        /// next index or breaks right after changing the list.
        /// </summary>
        public void remove_OnIncomingCallRingingStart(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnIncomingCallRingingStartDelegate ==
null) || (!helper.m_OnIncomingCallRingingStartDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// A subscription here raises the list count by exactly one, whether or not a connection
        /// point already existed.
        /// </summary>
        public void add_OnIncomingCallRingingStop(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnIncomingCallRingingStopDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Example: with list [Start helper with d, Stop helper with d], removing d here skips
        /// index 0, whose m_OnIncomingCallRingingStopDelegate is null, and removes index 1, so the
        /// ringing-start subscription stays active.
        /// </summary>
        public void remove_OnIncomingCallRingingStop(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnIncomingCallRingingStopDelegate ==
null) || (!helper.m_OnIncomingCallRingingStopDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Advise receives the helper object itself as the sink. By COM rules the connection point
        /// keeps its own reference to that sink until Unadvise is called with the cookie.
        /// </summary>
        public void add_OnDisconnectCall(
_DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnDisconnectCallDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The list entry is dropped just before Unadvise, so once the call returns the provider
        /// holds no reference to the removed helper.
        /// </summary>
        public void remove_OnDisconnectCall(
_DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnDisconnectCallDelegate == null) ||
(!helper.m_OnDisconnectCallDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// This subscription shares the connection point with every other event kind. There is one
        /// connection point per provider, looked up by Init, not one per event.
        /// </summary>
        public void add_OnCallTransferAccepted(
_DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnCallTransferAcceptedDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// With count 1 but a non-matching helper, for example a single OnIncomingCall
        /// subscription, the loop skips index 0 and ends. The teardown happens only when the sole
        /// helper actually matches.
        /// </summary>
        public void remove_OnCallTransferAccepted(
_DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnCallTransferAcceptedDelegate == null)
|| (!helper.m_OnCallTransferAcceptedDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// A subscription made while another thread is inside a remove_ call waits for the lock. It
        /// then sees either the old connection point or, after a teardown, null and a fresh Init.
        /// </summary>
        public void add_OnProvisionalResponse(
_DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnProvisionalResponseDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removal order need not follow subscription order. Any helper can be taken out, and the
        /// others keep their relative positions because RemoveAt shifts later entries down by one.
        /// </summary>
        public void remove_OnProvisionalResponse(
_DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnProvisionalResponseDelegate == null) ||
(!helper.m_OnProvisionalResponseDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// value is stored on the helper as given, and that delegate instance is the one Equals
        /// later compares against during removal.
        /// </summary>
        public void add_OnRedirectionResponse(
_DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnRedirectionResponseDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Worked case with four helpers and a match at index 0: RemoveAt shifts the other three to
        /// indexes 0 to 2, Unadvise uses the removed helper's cookie, and the break means the
        /// shifted list is not read again.
        /// </summary>
        public void remove_OnRedirectionResponse(
_DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnRedirectionResponseDelegate == null) ||
(!helper.m_OnRedirectionResponseDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Every add_ method ends with the helper in the list and the connection point non-null.
        /// That is the state each remove_ method relies on when it calls Unadvise.
        /// </summary>
        public void add_OnRequestFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnRequestFailureResponseDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A matching helper's cookie goes to Unadvise once, since the helper leaves the list in
        /// the same step and cannot be matched again.
        /// </summary>
        public void remove_OnRequestFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnRequestFailureResponseDelegate == null)
|| (!helper.m_OnRequestFailureResponseDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Because Init is lazy, the container's connection point is held only while at least one
        /// sink is listed, and this add may be the one that acquires it again.
        /// </summary>
        public void add_OnServerFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnServerFailureResponseDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Both fields are set to null after ReleaseComObject, so no later call uses the released
        /// wrapper. The null list is also what makes subsequent removals return early.
        /// </summary>
        public void remove_OnServerFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnServerFailureResponseDelegate == null)
|| (!helper.m_OnServerFailureResponseDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Subscribing to both OnServerFailureResponse and OnGeneralFailureResponse gives two
        /// independent list entries, and removing one leaves the other advised.
        /// </summary>
        public void add_OnGeneralFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnGeneralFailureResponseDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A delegate combined from several methods is equal only to another combination with the
        /// same invocation list in the same order, so removing a multicast handler needs an equal
        /// multicast delegate.
        /// </summary>
        public void remove_OnGeneralFailureResponse(
_DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnGeneralFailureResponseDelegate == null)
|| (!helper.m_OnGeneralFailureResponseDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Worked sequence: add(a), add(b), remove(a) leaves one helper holding b, and the
        /// connection point stays because count was 2 at the removal.
        /// </summary>
        public void add_OnSuccessToConnect(
_DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToConnectDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Continuing that sequence, remove(b) reads count 1, matches at index 0 and performs the
        /// full teardown, releasing the connection point and setting both fields to null.
        /// </summary>
        public void remove_OnSuccessToConnect(
_DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSuccessToConnectDelegate == null) ||
(!helper.m_OnSuccessToConnectDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The helper is stored in an ArrayList as object. These methods add only
        /// _DVaxSIPUserAgentOCXEvents_SinkHelper instances, and the list is created empty.
        /// </summary>
        public void add_OnIncomingCall(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnIncomingCallDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The cast from the list succeeds because every entry was added as a helper by an add_
        /// method. It is needed because ArrayList returns object.
        /// </summary>
        public void remove_OnIncomingCall(
_DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnIncomingCallDelegate == null) ||
(!helper.m_OnIncomingCallDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The lock is reentrant for the thread that holds it, so a nested call on the same thread
        /// does not deadlock. Other threads wait until the whole subscription is done.
        /// </summary>
        public void add_OnVoiceMailMsg(
_DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnVoiceMailMsgDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Other threads trying to subscribe or unsubscribe wait while this scan runs, so no other
        /// provider call can change the snapshot count underneath the loop.
        /// </summary>
        public void remove_OnVoiceMailMsg(
_DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnVoiceMailMsgDelegate == null) ||
(!helper.m_OnVoiceMailMsgDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The trying, failing and succeeding re-register events are subscribed separately.
        /// Subscribing to one does not advise a helper for the others.
        /// </summary>
        public void add_OnTryingToReRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTryingToReRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The early return on a null list pairs with the teardown that sets it to null. Once the
        /// last subscription is gone, further removals for any event kind return at once.
        /// </summary>
        public void remove_OnTryingToReRegister(
_DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnTryingToReRegisterDelegate == null) ||
(!helper.m_OnTryingToReRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Once the connection point exists, adding is unconditional. No limit is applied, so the
        /// list and the number of advised sinks grow by one per call.
        /// </summary>
        public void add_OnFailToReRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToReRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A handler added for OnFailToReRegisterEx is not found here, because that event uses its
        /// own helper field, m_OnFailToReRegisterExDelegate.
        /// </summary>
        public void remove_OnFailToReRegister(
_DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToReRegisterDelegate == null) ||
(!helper.m_OnFailToReRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// A delegate subscribed here and also to OnSuccessToRegister yields two sinks, and
        /// unsubscribing from one event does not affect the other.
        /// </summary>
        public void add_OnSuccessToReRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSuccessToReRegisterDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Example: if a single helper for OnSuccessToReRegister is the only subscription, count is
        /// 1 and it matches. After this call the provider holds no connection point until the next
        /// subscription.
        /// </summary>
        public void remove_OnSuccessToReRegister(
_DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSuccessToReRegisterDelegate == null) ||
(!helper.m_OnSuccessToReRegisterDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// OnFailToTransfer subscriptions use the same shared connection point as the call and
        /// registration events. The event kind only decides which helper field is filled.
        /// </summary>
        public void add_OnFailToTransfer(
_DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToTransferDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A removal for this event triggers the teardown only if it empties the list, that is, if
        /// every subscription for other event kinds was already removed and this was the one
        /// remaining entry.
        /// </summary>
        public void remove_OnFailToTransfer(
_DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToTransferDelegate == null) ||
(!helper.m_OnFailToTransferDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Kept separate from OnFailToRegister: the field set here is m_OnFailToRegisterExDelegate,
        /// so the plain and Ex handlers are removed by different methods.
        /// </summary>
        public void add_OnFailToRegisterEx(
_DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToRegisterExDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Worked case: with list [plain FailToRegister helper with d, Ex helper with d], this
        /// method skips index 0 because its Ex field is null and removes index 1.
        /// </summary>
        public void remove_OnFailToRegisterEx(
_DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToRegisterExDelegate == null) ||
(!helper.m_OnFailToRegisterExDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// The helper list belongs to the provider instance. Two providers built on the same
        /// container each look up and hold their own connection point reference and sinks.
        /// </summary>
        public void add_OnFailToReRegisterEx(
_DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFailToReRegisterExDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Skipped entries cost only a null check and possibly an Equals call. Only the matched
        /// entry leads to COM calls: Unadvise and, for the last one, ReleaseComObject.
        /// </summary>
        public void remove_OnFailToReRegisterEx(
_DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnFailToReRegisterExDelegate == null) ||
(!helper.m_OnFailToReRegisterExDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Same steps as the other subscriptions: lazy Init, a fresh helper, Advise for a cookie,
        /// then the helper joins the shared list.
        /// </summary>
        public void add_OnSessionLostEvent(
_DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler
value)
        {
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();

                _DVaxSIPUserAgentOCXEvents_SinkHelper helper = new
_DVaxSIPUserAgentOCXEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSessionLostEventDelegate = value;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removing the final OnSessionLostEvent subscription, when it is the only list entry,
        /// releases the connection point. The container reference from the constructor is kept, so
        /// a later add can look the connection point up again.
        /// </summary>
        public void remove_OnSessionLostEvent(
_DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler
value)
        {
            lock(this)
            {
                if (m_aEventSinkHelpers == null)
                    return;

                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++)
                {
                    _DVaxSIPUserAgentOCXEvents_SinkHelper helper =
(_DVaxSIPUserAgentOCXEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if ((helper.m_OnSessionLostEventDelegate == null) ||
(!helper.m_OnSessionLostEventDelegate.Equals(value)))
                        continue;

                    m_aEventSinkHelpers.RemoveAt(index);
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);

                    if (count == 1)
                    {
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Stores the event source for later lookups, and nothing else happens until the first add_
        /// call. The cast throws InvalidCastException if the object lacks
        /// IConnectionPointContainer; a null container passes the cast and fails only when Init
        /// first calls FindConnectionPoint.
        /// </summary>
        public _DVaxSIPUserAgentOCXEvents_EventProvider(Object container)
        {
            m_ConnectionPointContainer =
(IConnectionPointContainer)container;
        }

        /// <summary>
        /// Runs the instance's finalization logic now rather than at collection. SuppressFinalize
        /// afterwards keeps the garbage collector from running it a second time.
        /// </summary>
        public void Dispose()
        {
            // Finalize is protected, so the NonPublic flag is required. MethodInfo.Invoke
            // dispatches the virtual call to the most derived override on this instance; with no
            // override it reaches Object.Finalize, which does nothing.
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
