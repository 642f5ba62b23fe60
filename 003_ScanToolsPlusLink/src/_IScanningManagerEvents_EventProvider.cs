/*
 * Connects .NET delegates to the events of a COM object that exposes connection points. Each add_
 * method looks up one connection point on the wrapped container the first time it is needed,
 * advises a new sink helper on it and keeps that helper in a list. The matching remove_ method
 * finds the helper, unadvises it and, once the last helper of any kind is gone, releases the
 * connection point. All add_ and remove_ pairs share that one connection point and that one list,
 * so subscriptions to different events all count toward the same release decision. Each of these
 * methods changes the shared state only while holding a monitor lock on the provider instance.
 */
namespace ScanToolsPlusLink
{
    internal sealed partial class _IScanningManagerEvents_EventProvider : _IScanningManagerEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set by the constructor. Init asks it for the connection point each time the provider
        /// goes from no subscriptions to one, so it has to stay usable for as long as handlers may
        /// be added.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one sink helper for each successful add_ call, of any event kind, in subscription
        /// order. It is null before the first Init and null again after the last helper is removed.
        /// The remove_ methods treat that null as nothing to remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// The connection point found by Init. Each add_ method uses null here as the cue to run
        /// Init. The remove_ methods release it with Marshal.ReleaseComObject and clear it only
        /// when the helper being removed was the last one in the list.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Asks the container for the connection point of one fixed outgoing interface and starts a
        /// new, empty helper list. Callers hold the lock and call this only while m_ConnectionPoint
        /// is null. If the lookup throws, m_ConnectionPoint stays null and the list is left as it
        /// was, so the next add_ call simply tries again.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmpConnectionPoint = null;
            // These sixteen bytes make up the interface identifier passed to FindConnectionPoint.
            // That method takes it by ref, as its COM signature requires. Changing any byte
            // changes which connection point, if any, the container hands back.
            System.Guid tmpIID = new System.Guid(new byte[] { 
                        21, 
                        204, 
                        40, 
                        41, 
                        136, 
                        46, 
                        221, 
                        73, 
                        151, 
                        107, 
                        129, 
                        115, 
                        229, 
                        176, 
                        66, 
                        200});
            // If the constructor was given null, this call throws NullReferenceException. If the
            // container has no connection point for the identifier, the failure HRESULT comes back
            // as an exception, which reaches the add_ caller after its finally block has released
            // the lock.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
            this.m_ConnectionPoint = ((System.Runtime.InteropServices.ComTypes.IConnectionPoint)(tmpConnectionPoint));
            // The list is created only after the lookup has succeeded, so a failed lookup does not
            // leave an empty list beside a null connection point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Subscribes h by giving it its own sink helper and its own advisory on the shared
        /// connection point. The first subscription of any kind triggers Init. Adding the same
        /// handler twice creates two helpers with two cookies, and ending both takes two calls to
        /// remove_ScannerSearchComplete.
        /// </summary>
        public void add_ScannerSearchComplete(_IScanningManagerEvents_ScannerSearchCompleteEventHandler h)
        {
            // The lock on this instance covers the null check, Init, Advise and the list update,
            // so concurrent add_ and remove_ calls see these steps as one unit. Any other code
            // that locks this same object also waits here.
            System.Threading.Monitor.Enter(this);
            try
            {
                // Null means either nothing has been subscribed yet or the last helper was removed
                // and the connection point released. In both cases a new lookup is needed before
                // Advise.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // Advise registers the helper with the COM source and returns the cookie that
                // identifies this one advisory. If it throws, the helper is never stored. If Init
                // ran just before, the provider keeps the connection point with an empty list, so
                // later add_ calls skip Init.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                // The cookie is kept on the helper because the remove_ methods pass exactly this
                // value to Unadvise. Without it, the advisory could not be ended.
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // This class assigns only this one delegate field on the helper. That is how
                // remove_ScannerSearchComplete recognises the helper later, by comparing this
                // field with the handler it is given.
                tmpSinkHelper.m_ScannerSearchCompleteDelegate = h;
                // The helper is added only after Advise has succeeded, so every entry in the list
                // carries a cookie from a successful Advise.
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                // Exit runs even when Init, Advise or Add throws, so a failed subscription does
                // not leave the provider locked.
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose ScannerSearchComplete field equals h, drops it from the
        /// list and unadvises its cookie. If it was the only helper left of any kind, the
        /// connection point is released as well. A handler that was never added, a null h, or a
        /// call made before any add_ changes nothing.
        /// </summary>
        public void remove_ScannerSearchComplete(_IScanningManagerEvents_ScannerSearchCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // The list is null before the first subscription and after the last removal. This
                // check turns those calls into no-ops instead of a NullReferenceException.
                if ((this.m_aEventSinkHelpers != null))
                {
                    // The count is read once, before any removal. It is both the loop bound and
                    // the test below for whether this removal empties the list.
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Delegate.Equals compares target and method, so a delegate rebuilt from
                        // the same method on the same object matches the stored one. Within this
                        // class, only add_ScannerSearchComplete assigns this field, so helpers
                        // subscribed for other events are passed over.
                        if (((tmpSink.m_ScannerSearchCompleteDelegate != null) 
                                    && (tmpSink.m_ScannerSearchCompleteDelegate.Equals(h) == true)))
                        {
                            // The entry is removed before Unadvise. If Unadvise then throws, the
                            // helper is already out of the list, so a repeated remove call will
                            // not try the same cookie again.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Ends the advisory that Advise created for this helper, using the
                            // cookie stored on it in the add_ method.
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount is the size before RemoveAt, so 1 means the list is now
                            // empty. Example: with one ScannerSearchComplete helper and one Wait
                            // helper, tmpCount is 2 and the point is kept. Removing the Wait
                            // helper later sees tmpCount 1 and releases it.
                            if ((tmpCount <= 1))
                            {
                                // ReleaseComObject drops this wrapper's reference to the
                                // connection point. The field is cleared on the next line so
                                // nothing calls into the released wrapper, and the next add_ call
                                // runs Init to look the point up again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Clearing the list as well returns the provider to the state of a
                                // new instance. The null check at the top of every remove_ method
                                // depends on that.
                                this.m_aEventSinkHelpers = null;
                            }
                            // Leaving right after RemoveAt means each call ends at most one
                            // matching subscription. It also stops the loop before it reads an
                            // index that the shortened list no longer has.
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the same steps as add_ScannerSearchComplete but stores h in the OnDocComplete
        /// field. OnDocComplete and DocComplete use different fields and different helpers, so each
        /// has to be removed through its own remove_ method.
        /// </summary>
        public void add_OnDocComplete(_IScanningManagerEvents_OnDocCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // Uses the connection point that either Init or an earlier add_ call set. Under
                // the lock it cannot be cleared between the null check and this call.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnDocCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnDocComplete(_IScanningManagerEvents_OnDocCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // Returns at once when no subscription of any kind exists, because only then is
                // the shared list null.
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_OnDocCompleteDelegate != null) 
                                    && (tmpSink.m_OnDocCompleteDelegate.Equals(h) == true)))
                        {
                            // Example: three subscriptions exist and this OnDocComplete helper
                            // sits at index 1, so tmpCount is 3. RemoveAt(1) moves the helper at
                            // index 2 down to index 1, whose own cookie stays valid, and the
                            // connection point remains in use.
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Records h in the OnSheetAtPrintHead field of a new helper. If Advise throws, h is stored
        /// nowhere, so a later remove_OnSheetAtPrintHead with the same handler finds nothing and
        /// leaves everything unchanged.
        /// </summary>
        public void add_OnSheetAtPrintHead(_IScanningManagerEvents_OnSheetAtPrintHeadEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // Each call to Advise returns a separate cookie for this helper, even when the
                // same handler was already subscribed through an earlier call.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnSheetAtPrintHeadDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnSheetAtPrintHead(_IScanningManagerEvents_OnSheetAtPrintHeadEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // With a null h nothing matches, since the first test requires a non-null
                        // stored delegate. A non-null h that was never added also falls through
                        // every iteration.
                        if (((tmpSink.m_OnSheetAtPrintHeadDelegate != null) 
                                    && (tmpSink.m_OnSheetAtPrintHeadDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // After this assignment the provider is idle again. The next
                                // subscription of any kind, not only OnSheetAtPrintHead, runs
                                // Init.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// An OnSessionComplete handler added after handlers of other kinds appends one more helper
        /// to the list and reuses the connection point that is already there.
        /// </summary>
        public void add_OnSessionComplete(_IScanningManagerEvents_OnSessionCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // Only the OnSessionComplete field is filled in, which is what
                // remove_OnSessionComplete later compares against.
                tmpSinkHelper.m_OnSessionCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnSessionComplete(_IScanningManagerEvents_OnSessionCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_OnSessionCompleteDelegate != null) 
                                    && (tmpSink.m_OnSessionCompleteDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Worked case: a single OnSessionComplete subscription gives tmpCount
                            // 1. After RemoveAt and Unadvise, the connection point is released and
                            // both shared fields go back to null.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to OnScanError as its own advisory. It is not combined into any delegate
        /// already held by another helper.
        /// </summary>
        public void add_OnScanError(_IScanningManagerEvents_OnScanErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // A COM failure from Advise reaches the caller of add_OnScanError as an exception,
                // after the finally block has released the lock.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnScanErrorDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnScanError(_IScanningManagerEvents_OnScanErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    // The loop scans in subscription order. When the same OnScanError handler was
                    // added twice, the earlier helper is removed first and the later one stays
                    // advised until the next remove call.
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_OnScanErrorDelegate != null) 
                                    && (tmpSink.m_OnScanErrorDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the same steps as the other add_ methods, storing h in the OnGeneralError field.
        /// </summary>
        public void add_OnGeneralError(_IScanningManagerEvents_OnGeneralErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    // Init replaces the helper list as well as finding the connection point. It is
                    // reached only while m_ConnectionPoint is null, and the remove_ methods clear
                    // the point and the list together.
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnGeneralErrorDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnGeneralError(_IScanningManagerEvents_OnGeneralErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_OnGeneralErrorDelegate != null) 
                                    && (tmpSink.m_OnGeneralErrorDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // The cookie comes from this helper alone, so ending an OnGeneralError
                            // subscription leaves the advisories of all other helpers registered.
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores h in the OnDiagDataAvailable field. DiagDataAvailable, further down, is a
        /// separate event with its own field, so the two are tracked and removed independently.
        /// </summary>
        public void add_OnDiagDataAvailable(_IScanningManagerEvents_OnDiagDataAvailableEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnDiagDataAvailableDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnDiagDataAvailable(_IScanningManagerEvents_OnDiagDataAvailableEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_OnDiagDataAvailableDelegate != null) 
                                    && (tmpSink.m_OnDiagDataAvailableDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: OnDiagDataAvailable and DiagDataAvailable each subscribed
                            // once give tmpCount 2 here. Removing either one keeps the connection
                            // point for the other.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds one OnScannerButtonPressed subscription. The list entry added below keeps a managed
        /// reference to the helper for as long as the subscription lasts.
        /// </summary>
        public void add_OnScannerButtonPressed(_IScanningManagerEvents_OnScannerButtonPressedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // The helper itself is the object registered with the source. The out cookie is
                // what later identifies this registration.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_OnScannerButtonPressedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_OnScannerButtonPressed(_IScanningManagerEvents_OnScannerButtonPressedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Matching is by delegate equality, not by reference. A handler created
                        // again from the same instance method on the same object still removes the
                        // subscription made with the earlier delegate.
                        if (((tmpSink.m_OnScannerButtonPressedDelegate != null) 
                                    && (tmpSink.m_OnScannerButtonPressedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to SessionInit through a new helper on the shared connection point.
        /// </summary>
        public void add_SessionInit(_IScanningManagerEvents_SessionInitEventHandler h)
        {
            // Monitor.Enter is called before the try block, so if it throws, the finally block
            // does not call Exit for a lock that was never taken.
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SessionInitDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SessionInit(_IScanningManagerEvents_SessionInitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    // If no helper's SessionInit field equals h, the loop runs through all
                    // tmpCount entries without touching the list, the connection point or any
                    // cookie.
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SessionInitDelegate != null) 
                                    && (tmpSink.m_SessionInitDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example of the lazy start: on a new provider, the first add_SheetAcquired finds
        /// m_ConnectionPoint null, runs Init, advises the helper and leaves the list with one
        /// entry. A following add_ of any kind skips Init.
        /// </summary>
        public void add_SheetAcquired(_IScanningManagerEvents_SheetAcquiredEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SheetAcquiredDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SheetAcquired(_IScanningManagerEvents_SheetAcquiredEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SheetAcquiredDelegate != null) 
                                    && (tmpSink.m_SheetAcquiredDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount counts helpers of every kind, so removing a SheetAcquired
                            // handler releases the connection point only when no subscription to
                            // any event remains.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Creates the FormIdentified subscription. The cookie is written to the helper before the
        /// helper enters the list, so any listed helper already holds the value Unadvise needs.
        /// </summary>
        public void add_FormIdentified(_IScanningManagerEvents_FormIdentifiedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_FormIdentifiedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_FormIdentified(_IScanningManagerEvents_FormIdentifiedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        // The cast expects each entry to be a sink helper. The add_ methods here
                        // put nothing else into the list.
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_FormIdentifiedDelegate != null) 
                                    && (tmpSink.m_FormIdentifiedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a Resolved subscription in the same way as the other add_ methods.
        /// </summary>
        public void add_Resolved(_IScanningManagerEvents_ResolvedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ResolvedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                // Exit pairs with the Enter above on every path, including exceptions thrown by
                // Init, Advise or ArrayList.Add.
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_Resolved(_IScanningManagerEvents_ResolvedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_ResolvedDelegate != null) 
                                    && (tmpSink.m_ResolvedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // Unadvise runs while the lock is still held, so no other add_ or
                            // remove_ call can change the list or the connection point between
                            // removing this entry and ending its advisory.
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribing the same PreScore handler twice yields two advisories. Ending both needs two
        /// remove_PreScore calls with that handler, and the first one takes the earlier
        /// subscription.
        /// </summary>
        public void add_PreScore(_IScanningManagerEvents_PreScoreEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_PreScoreDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_PreScore(_IScanningManagerEvents_PreScoreEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_PreScoreDelegate != null) 
                                    && (tmpSink.m_PreScoreDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: PreScore and XPrint are subscribed and PreScore is removed.
                            // tmpCount is 2, so the connection point is kept, and the list now
                            // holds only the XPrint helper at index 0.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to XPrint. The helper and its cookie stay in the shared list until
        /// remove_XPrint is called with an equal delegate.
        /// </summary>
        public void add_XPrint(_IScanningManagerEvents_XPrintEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // When Init has just run, this is the first advisory on the newly found connection
                // point. Otherwise it is added next to the existing ones.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_XPrintDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_XPrint(_IScanningManagerEvents_XPrintEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_XPrintDelegate != null) 
                                    && (tmpSink.m_XPrintDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                // Once released, the wrapper is not used again. The field is set
                                // to null on the next line, and a later add_ call gets a new
                                // reference through Init.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Creates a Clip subscription with its own helper and cookie.
        /// </summary>
        public void add_Clip(_IScanningManagerEvents_ClipEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ClipDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_Clip(_IScanningManagerEvents_ClipEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null list means no subscriptions exist at all, so skipping the search is the
                // whole result.
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Only the Clip field is inspected. A helper subscribed for another event
                        // is not matched here, because this class assigns its Clip field only in
                        // add_Clip.
                        if (((tmpSink.m_ClipDelegate != null) 
                                    && (tmpSink.m_ClipDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a DocStacked subscription in the same way as the other add_ methods.
        /// </summary>
        public void add_DocStacked(_IScanningManagerEvents_DocStackedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                // A separate helper for each subscription keeps each cookie together with its
                // handler. Removing one DocStacked handler therefore leaves a second DocStacked
                // handler, added in a separate call, still advised.
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DocStackedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_DocStacked(_IScanningManagerEvents_DocStackedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DocStackedDelegate != null) 
                                    && (tmpSink.m_DocStackedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: two DocStacked handlers A and B. Removing A sees tmpCount
                            // 2, so A's cookie is unadvised and the point is kept. Removing B next
                            // sees tmpCount 1, so the point is released.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The DocComplete field is separate from OnDocComplete. A handler subscribed here is
        /// matched only by remove_DocComplete.
        /// </summary>
        public void add_DocComplete(_IScanningManagerEvents_DocCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DocCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_DocComplete(_IScanningManagerEvents_DocCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // Without this check, a remove_DocComplete call arriving after the last
                // subscription was removed would read Count on a null reference.
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DocCompleteDelegate != null) 
                                    && (tmpSink.m_DocCompleteDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // Both shared fields are null from here on, which is the only
                                // state in which any add_ method runs Init.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to DocRejected through a new helper.
        /// </summary>
        public void add_DocRejected(_IScanningManagerEvents_DocRejectedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                // The point is non-null here because the null check above and this call both run
                // under the same lock.
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DocRejectedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_DocRejected(_IScanningManagerEvents_DocRejectedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DocRejectedDelegate != null) 
                                    && (tmpSink.m_DocRejectedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // A match means tmpCount is at least 1. This test is true only when
                            // that single entry was the one just removed.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a DiagDataAvailable subscription, which is separate from OnDiagDataAvailable.
        /// </summary>
        public void add_DiagDataAvailable(_IScanningManagerEvents_DiagDataAvailableEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DiagDataAvailableDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Holds the same lock as the add_ methods, so an add_ call cannot run Init while this call
        /// is releasing the connection point.
        /// </summary>
        public void remove_DiagDataAvailable(_IScanningManagerEvents_DiagDataAvailableEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DiagDataAvailableDelegate != null) 
                                    && (tmpSink.m_DiagDataAvailableDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                // With the list now null, a second remove_DiagDataAvailable call
                                // with the same handler stops at the null check and does nothing.
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to ServerMessageBox.
        /// </summary>
        public void add_ServerMessageBox(_IScanningManagerEvents_ServerMessageBoxEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // The null check and Init happen inside the lock, so two threads subscribing at
                // once do not both call FindConnectionPoint.
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ServerMessageBoxDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_ServerMessageBox(_IScanningManagerEvents_ServerMessageBoxEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_ServerMessageBoxDelegate != null) 
                                    && (tmpSink.m_ServerMessageBoxDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                // The release comes after Unadvise has returned for the last
                                // listed helper, and only then is the reference dropped.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// ScanError and OnScanError are separate events with separate fields. Subscribing to both
        /// creates two helpers and two advisories.
        /// </summary>
        public void add_ScanError(_IScanningManagerEvents_ScanErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                // Remove_ScanError later compares against this field and no other.
                tmpSinkHelper.m_ScanErrorDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_ScanError(_IScanningManagerEvents_ScanErrorEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_ScanErrorDelegate != null) 
                                    && (tmpSink.m_ScanErrorDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: ScanError is the only subscription, so tmpCount is 1 and
                            // this removal releases the connection point. With an OnScanError
                            // helper still listed, tmpCount would be 2 and the point would stay.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to ScannerButtonPressed, which is separate from OnScannerButtonPressed.
        /// </summary>
        public void add_ScannerButtonPressed(_IScanningManagerEvents_ScannerButtonPressedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ScannerButtonPressedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_ScannerButtonPressed(_IScanningManagerEvents_ScannerButtonPressedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // The remove_OnScannerButtonPressed method compares a different field, so
                        // a subscription made here ends only through remove_ScannerButtonPressed.
                        if (((tmpSink.m_ScannerButtonPressedDelegate != null) 
                                    && (tmpSink.m_ScannerButtonPressedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a SessionComplete subscription in the same way as the other add_ methods.
        /// </summary>
        public void add_SessionComplete(_IScanningManagerEvents_SessionCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SessionCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SessionComplete(_IScanningManagerEvents_SessionCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SessionCompleteDelegate != null) 
                                    && (tmpSink.m_SessionCompleteDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // tmpCount was read before RemoveAt. Reading Count at this point
                            // instead would give 0 for the last helper, not 1.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to DocInit through a new helper and advisory.
        /// </summary>
        public void add_DocInit(_IScanningManagerEvents_DocInitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DocInitDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_DocInit(_IScanningManagerEvents_DocInitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DocInitDelegate != null) 
                                    && (tmpSink.m_DocInitDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            // After the entry is gone, the Unadvise call ends the registration
                            // that the source holds for this helper.
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a DocCancelled subscription.
        /// </summary>
        public void add_DocCancelled(_IScanningManagerEvents_DocCancelledEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_DocCancelledDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_DocCancelled(_IScanningManagerEvents_DocCancelledEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_DocCancelledDelegate != null) 
                                    && (tmpSink.m_DocCancelledDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to PreTerminate. Like every add_ method, it can trigger Init when no other
        /// subscription exists.
        /// </summary>
        public void add_PreTerminate(_IScanningManagerEvents_PreTerminateEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_PreTerminateDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_PreTerminate(_IScanningManagerEvents_PreTerminateEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_PreTerminateDelegate != null) 
                                    && (tmpSink.m_PreTerminateDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                // If PreTerminate was the last remaining subscription, the
                                // connection point is given up here, and a later add_ call looks
                                // it up again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a SheetStacked subscription with its own helper and cookie.
        /// </summary>
        public void add_SheetStacked(_IScanningManagerEvents_SheetStackedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SheetStackedDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SheetStacked(_IScanningManagerEvents_SheetStackedEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SheetStackedDelegate != null) 
                                    && (tmpSink.m_SheetStackedDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: SheetStacked, SheetInit and SheetComplete are each
                            // subscribed once. Removing SheetStacked sees tmpCount 3 and keeps the
                            // point for the other two.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to SheetCancelled.
        /// </summary>
        public void add_SheetCancelled(_IScanningManagerEvents_SheetCancelledEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SheetCancelledDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SheetCancelled(_IScanningManagerEvents_SheetCancelledEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // Covers both the case where nothing was ever subscribed and the case where
                // everything was already removed.
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SheetCancelledDelegate != null) 
                                    && (tmpSink.m_SheetCancelledDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a SheetInit subscription in the same way as the other add_ methods.
        /// </summary>
        public void add_SheetInit(_IScanningManagerEvents_SheetInitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SheetInitDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SheetInit(_IScanningManagerEvents_SheetInitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // A handler that was added to a different event is not found here, even if
                        // it is the same delegate instance, because only the SheetInit field is
                        // compared.
                        if (((tmpSink.m_SheetInitDelegate != null) 
                                    && (tmpSink.m_SheetInitDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to SheetComplete through a new helper.
        /// </summary>
        public void add_SheetComplete(_IScanningManagerEvents_SheetCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_SheetCompleteDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_SheetComplete(_IScanningManagerEvents_SheetCompleteEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_SheetCompleteDelegate != null) 
                                    && (tmpSink.m_SheetCompleteDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Uses the pre-removal size. For the last SheetComplete helper when
                            // nothing else is subscribed, that size is 1 and the point is
                            // released.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a ScannerSearch subscription, which is separate from ScannerSearchComplete.
        /// </summary>
        public void add_ScannerSearch(_IScanningManagerEvents_ScannerSearchEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ScannerSearchDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_ScannerSearch(_IScanningManagerEvents_ScannerSearchEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Only helpers whose ScannerSearch field was set by add_ScannerSearch are
                        // candidates. ScannerSearchComplete helpers are compared through their own
                        // field elsewhere.
                        if (((tmpSink.m_ScannerSearchDelegate != null) 
                                    && (tmpSink.m_ScannerSearchDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes h to ScannerFound in the same way as the other add_ methods.
        /// </summary>
        public void add_ScannerFound(_IScanningManagerEvents_ScannerFoundEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_ScannerFoundDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_ScannerFound(_IScanningManagerEvents_ScannerFoundEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((tmpSink.m_ScannerFoundDelegate != null) 
                                    && (tmpSink.m_ScannerFoundDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            // Example: ScannerSearch and ScannerFound are subscribed, and
                            // ScannerFound is removed first. tmpCount is 2, so the connection
                            // point stays for the ScannerSearch helper.
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a Wait subscription. Like the others, it shares the list and connection point with
        /// every other event.
        /// </summary>
        public void add_Wait(_IScanningManagerEvents_WaitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_ConnectionPoint == null))
                {
                    this.Init();
                }
                _IScanningManagerEvents_SinkHelper tmpSinkHelper = new _IScanningManagerEvents_SinkHelper();
                int tmpCookie = 0;
                this.m_ConnectionPoint.Advise(tmpSinkHelper, out tmpCookie);
                tmpSinkHelper.m_dwCookie = tmpCookie;
                tmpSinkHelper.m_WaitDelegate = h;
                this.m_aEventSinkHelpers.Add(tmpSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public void remove_Wait(_IScanningManagerEvents_WaitEventHandler h)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if ((this.m_aEventSinkHelpers != null))
                {
                    int tmpCount = this.m_aEventSinkHelpers.Count;
                    for (int index = 0; (index < tmpCount); index = (index + 1))
                    {
                        _IScanningManagerEvents_SinkHelper tmpSink = ((_IScanningManagerEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        // Matches by delegate equality on the Wait field. A null h or an unknown
                        // handler leaves everything as it was.
                        if (((tmpSink.m_WaitDelegate != null) 
                                    && (tmpSink.m_WaitDelegate.Equals(h) == true)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(tmpSink.m_dwCookie);
                            if ((tmpCount <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Ends the search after one match, so the shortened list is never
                            // indexed with the old count.
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only stores the container. No COM lookup happens until the first add_ call, so
        /// constructing a provider for a source without the requested connection point succeeds,
        /// and the failure appears on the first subscription.
        /// </summary>
        public _IScanningManagerEvents_EventProvider(object container)
        {
            // The cast throws InvalidCastException for an object that does not implement
            // IConnectionPointContainer. For a COM wrapper, that is the case when the interface is
            // not returned through QueryInterface. A null container passes the cast and fails
            // later, in Init.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        /// <summary>
        /// Leaves m_ConnectionPoint, the helper list and every advisory as they are. Subscriptions
        /// end only through the matching remove_ calls.
        /// </summary>
        public void Dispose()
        {
            // The class has no finalizer of its own, so there is no cleanup to run here; the
            // garbage collector is told not to call a finalizer for this object.
            System.GC.SuppressFinalize(this);
        }
    }
}
