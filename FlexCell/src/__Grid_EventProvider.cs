/*
 * Bridges .NET event subscriptions on the grid to a COM connection point. Each add_ method makes
 * sure the connection point is known, looking it up through the container on first use. It then
 * creates a __Grid_SinkHelper, advises it and records the returned cookie together with the one
 * delegate that helper carries. Each remove_ method scans the shared helper list for the first
 * helper whose field for that event equals the handler, drops it from the list and unadvises its
 * cookie. Init sets the connection point and the helper list together, and removing the last
 * helper clears both, so the next add starts over. Every add and remove holds the monitor on the
 * provider instance for its whole body, and Dispose hands teardown to UnadviseAll before
 * suppressing finalization.
 */
namespace FlexCell
{
using System.Runtime.InteropServices;

/// <summary>
/// Connects event handlers of the grid control to its COM connection point.
/// </summary>
internal sealed partial class __Grid_EventProvider : __Grid_Event, System.IDisposable
{
    /// <summary>
    /// Specifies the <see cref="System.Runtime.InteropServices.UCOMIConnectionPointContainer"/> to which the object is connected.
    /// </summary>
    private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;

    /// <summary>
    /// Holds the event sink helpers that are currently advised.
    /// </summary>
    private System.Collections.ArrayList m_aEventSinkHelpers;

    /// <summary>
    /// Specifies the connection point for the object.
    /// </summary>
    private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

    /// <summary>
    /// Initializes the connection point and <see cref="System.Collections.ArrayList"/>.
    /// </summary>
    private void Init()
    {
        // FindConnectionPoint returns its result through an out parameter, which lands in the
        // single slot of this one-element array and is read back straight after; the array holds
        // nothing else.
        System.Runtime.InteropServices.UCOMIConnectionPoint[] cp = new System.Runtime.InteropServices.UCOMIConnectionPoint[1];
        // Interface identifier of the outgoing interface whose connection point is requested; by
        // COM rules, a sink passed to Advise on that point must support this same interface. It is
        // passed by ref only because the interop signature declares it that way.
        System.Guid guid = new System.Guid(0xc9de7db1, 0xc8ac, 0x4581, 0xb4, 0xfb, 0xe6, 0xf1, 0x6d, 0x8a, 0x52, 0x48);

        // Runs against the container stored by the constructor. If that field is null this throws
        // NullReferenceException, and a failing HRESULT surfaces as an exception; either way
        // m_ConnectionPoint stays null, so the next add simply tries Init again.
        m_ConnectionPointContainer.FindConnectionPoint(ref guid, out cp[0]);

        // The connection point and a fresh, empty helper list are assigned back to back; callers
        // test only m_ConnectionPoint, so the list must already exist whenever that field is
        // non-null.
        m_ConnectionPoint = cp[0];
        m_aEventSinkHelpers = new System.Collections.ArrayList();
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.RowHeightChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.RowHeightChange"/> event delegate.</param>
    public void add_RowHeightChange(__Grid_RowHeightChangeEventHandler eventHandler)
    {
        // Entered before the try, so a failed Enter never reaches the finally and never calls Exit
        // on a lock it does not hold. Every add and remove method locks this same object, so list
        // edits and Advise or Unadvise calls from different threads never interleave.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Null on first use and again after the last helper was removed, so subscribing after
            // a full unsubscribe runs Init anew and gets a new list and a freshly looked-up
            // connection point.
            if (m_ConnectionPoint == null)
                Init();

            // One helper per subscription, even for the same event or the same delegate: adding
            // one handler twice yields two helpers, two connections and two list entries, and each
            // remove call takes away only one of them.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise gives the COM object a reference to the helper and returns a cookie naming
            // this one connection, the only key Unadvise accepts later. If Advise throws, nothing
            // has been added to the list and the finally still releases the lock.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Only this one delegate field is set on the helper; the matching remove method finds
            // the helper again by testing exactly this field.
            eventSinkHelper.m_RowHeightChangeDelegate = eventHandler;
            // Appended only after a successful Advise, so every list entry carries a cookie for a
            // live connection.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            // Runs on both normal and exceptional exit, so a throwing Init or Advise never leaves
            // the provider locked for other subscribers.
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.RowHeightChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.RowHeightChange"/> event delegate.</param>
    public void remove_RowHeightChange(__Grid_RowHeightChangeEventHandler eventHandler)
    {
        // Same lock as the add methods, so the list cannot change between reading its count and
        // removing an entry.
        System.Threading.Monitor.Enter(this);
        try
        {
            // The count is read once before the loop, as 0 while no list exists (nothing added yet,
            // or the last handler already removed). Using it after RemoveAt is sound only
            // because the loop breaks straight after the removal and never reads another index.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            // Linear scan in insertion order: the first matching helper wins, so with duplicate
            // subscriptions the earliest one is dropped first.
            for (i = 0; i < cnt; i++)
            {
                // Every entry is a __Grid_SinkHelper because only the add methods fill this list.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // The null test passes over helpers created for other events, whose field for this
                // event was never set. Delegate Equals compares target and method, so a new
                // delegate built from the same method on the same object matches the stored one; a
                // null eventHandler matches nothing.
                if (eventSinkHelper.m_RowHeightChangeDelegate != null && eventSinkHelper.m_RowHeightChangeDelegate.Equals(eventHandler))
                {
                    // Taken out of the list before Unadvise; if Unadvise throws, the entry is
                    // already gone from the list and the exception leaves through the finally.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // The cookie stored at add time selects which connection ends; all other
                    // helpers stay advised.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // cnt is the count before RemoveAt, so 1 means the list is now empty. Example:
                    // helpers for Click and KeyUp, cnt 2; removing Click leaves both fields set,
                    // and a later removal of KeyUp sees cnt 1 and clears them.
                    if (cnt == 1)
                    {
                        // Clearing the connection point is what makes the next add call Init
                        // again; clearing the list with it keeps the two fields null together.
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Leaves after the first match; an index past the removal is never read
                    // against the shrunken list.
                    break;
                }
            }
        }
        finally
        {
            // Released even when Unadvise throws.
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.ColWidthChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ColWidthChange"/> event delegate.</param>
    public void add_ColWidthChange(__Grid_ColWidthChangeEventHandler eventHandler)
    {
        // Serialises this add with every other add and remove on the provider.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Same lazy check as the other add methods; m_ConnectionPoint is the single flag
            // deciding whether Init runs.
            if (m_ConnectionPoint == null)
                Init();

            // A new helper per call; helpers are never shared between events or between handlers.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // The cookie variable is overwritten by Advise; its initial 0 is never sent to the
            // connection point.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            // Kept on the helper because Unadvise needs the exact value this Advise returned.
            eventSinkHelper.m_dwCookie = cookie;
            eventSinkHelper.m_ColWidthChangeDelegate = eventHandler;
            // The list grows by exactly one entry per successful add; its Count is what the remove
            // methods read as cnt.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.ColWidthChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ColWidthChange"/> event delegate.</param>
    public void remove_ColWidthChange(__Grid_ColWidthChangeEventHandler eventHandler)
    {
        // Holds the provider lock while the list is searched and edited.
        System.Threading.Monitor.Enter(this);
        try
        {
            // With no list the loop body never runs, so removing a handler that was never added,
            // or removing after everything was removed, does nothing and throws nothing.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Only helpers whose ColWidthChange field is set can match; helpers for every
                // other event share this list and are skipped here.
                if (eventSinkHelper.m_ColWidthChangeDelegate != null && eventSinkHelper.m_ColWidthChangeDelegate.Equals(eventHandler))
                {
                    // RemoveAt shifts later entries down by one, which is harmless because the
                    // loop stops right after.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Ends only the connection made for this helper, using the cookie from its own
                    // Advise.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Compares the pre-removal count: with three helpers cnt is 3, so both fields
                    // stay set although one entry left.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // One removal per call; another helper holding an equal delegate stays advised
                    // until a further remove call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.Scroll"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.Scroll"/> event delegate.</param>
    public void add_Scroll(__Grid_ScrollEventHandler eventHandler)
    {
        // Lock held from before Init until the helper is recorded, so two threads cannot both run
        // Init and replace each other's list.
        System.Threading.Monitor.Enter(this);
        try
        {
            // After the last handler of any event was removed this is null again, so Init repeats
            // the lookup here.
            if (m_ConnectionPoint == null)
                Init();

            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // A failure here leaves the helper unrecorded; the connection point and list from Init
            // stay in place for later adds.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // The Scroll field is the only one set on this helper, so the Scroll remove method is
            // the only one able to find it.
            eventSinkHelper.m_ScrollDelegate = eventHandler;
            // Order in the list follows order of subscription, which decides which duplicate a
            // remove takes first.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.Scroll"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.Scroll"/> event delegate.</param>
    public void remove_Scroll(__Grid_ScrollEventHandler eventHandler)
    {
        // Locks the same instance as every add method.
        System.Threading.Monitor.Enter(this);
        try
        {
            // The count is a snapshot taken once; the loop bound does not follow later changes to
            // the list.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            // Stops at cnt, which equals the list size until the single RemoveAt below, after
            // which the loop exits.
            for (i = 0; i < cnt; i++)
            {
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equals on delegates is value comparison, not reference identity: two separately
                // created delegates for one method on one target compare equal.
                if (eventSinkHelper.m_ScrollDelegate != null && eventSinkHelper.m_ScrollDelegate.Equals(eventHandler))
                {
                    // The helper leaves the list here and is no longer reachable from this
                    // provider.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // After this call the COM object is meant to stop calling this helper.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Example: one Scroll helper only, cnt 1; it is removed, unadvised, and both
                    // fields reset to null.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Only the first equal delegate is removed per call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.RowColChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.RowColChange"/> event delegate.</param>
    public void add_RowColChange(__Grid_RowColChangeEventHandler eventHandler)
    {
        // Every add and remove path enters this same monitor before touching shared fields.
        System.Threading.Monitor.Enter(this);
        try
        {
            // m_aEventSinkHelpers is never tested here; it is set alongside m_ConnectionPoint by
            // Init.
            if (m_ConnectionPoint == null)
                Init();

            // Each helper serves one subscription; several handlers on RowColChange mean several
            // helpers.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise is given the helper object itself as the sink.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // The handler is stored on the helper, which is where the matching remove method
            // compares it.
            eventSinkHelper.m_RowColChangeDelegate = eventHandler;
            // Recording the helper is the last step, so a throwing Advise leaves no stale entry.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.RowColChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.RowColChange"/> event delegate.</param>
    public void remove_RowColChange(__Grid_RowColChangeEventHandler eventHandler)
    {
        // Takes the provider lock for the search and removal.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Null list means nothing is subscribed to any event right now, and the method has
            // nothing to remove.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Reads entries by index; valid because the list only changes below, just before
                // the loop ends.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // A helper holding a RowColChange delegate that is not equal to eventHandler is
                // left in place, as are all helpers for other events.
                if (eventSinkHelper.m_RowColChangeDelegate != null && eventSinkHelper.m_RowColChangeDelegate.Equals(eventHandler))
                {
                    // Removal by index uses i, the position where the match was found.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvise uses the cookie saved on this helper by add_RowColChange.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset only when the removed entry was the last one in the whole list, across
                    // all events.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Exits the loop at once, so cnt is never used to index the shortened list.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.MouseUp"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseUp"/> event delegate.</param>
    public void add_MouseUp(__Grid_MouseUpEventHandler eventHandler)
    {
        // Locks the provider for the whole subscription step.
        System.Threading.Monitor.Enter(this);
        try
        {
            // First add on this provider, or first add since the list emptied, runs Init.
            if (m_ConnectionPoint == null)
                Init();

            // Fresh helper, with only the MouseUp field to be set.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // The cookie from this call is unique to this connection and is the only key for
            // ending it.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Stores the caller's delegate as given; the remove method later compares against this
            // stored value.
            eventSinkHelper.m_MouseUpDelegate = eventHandler;
            // A duplicate handler is not detected here; it just adds another entry.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.MouseUp"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseUp"/> event delegate.</param>
    public void remove_MouseUp(__Grid_MouseUpEventHandler eventHandler)
    {
        // Serialises with concurrent adds so the list cannot grow during the scan.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count read once before scanning; zero when nothing is subscribed.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Cast of a list entry; the list holds nothing but sink helpers.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Helpers for other events keep the MouseUp field null and fail the first test.
                if (eventSinkHelper.m_MouseUpDelegate != null && eventSinkHelper.m_MouseUpDelegate.Equals(eventHandler))
                {
                    // Drops the list entry before ending the COM connection.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // The connection point set by Init is still current here, because it is only
                    // cleared after this call.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // With cnt above 1, other helpers remain, so the connection point and list are
                    // kept.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // A second equal MouseUp delegate needs a second remove call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.MouseMove"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseMove"/> event delegate.</param>
    public void add_MouseMove(__Grid_MouseMoveEventHandler eventHandler)
    {
        // Monitor on this instance, shared by all add and remove methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init runs at most once per stretch in which the list is non-empty.
            if (m_ConnectionPoint == null)
                Init();

            // Each MouseMove subscription gets its own helper and connection, so the COM object
            // calls each one separately.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // If the connection point refuses the sink, the exception propagates and no helper is
            // recorded.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Only the MouseMove field is set, which ties this helper to remove_MouseMove.
            eventSinkHelper.m_MouseMoveDelegate = eventHandler;
            // The entry makes the subscription findable by remove_MouseMove.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.MouseMove"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseMove"/> event delegate.</param>
    public void remove_MouseMove(__Grid_MouseMoveEventHandler eventHandler)
    {
        // Lock keeps Count and the indexed reads consistent with each other.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Snapshot of the size before any removal; it is what the reset test below compares
            // with.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Reads the helper at position i of the shared list.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Match requires the MouseMove field to be set and equal to eventHandler.
                if (eventSinkHelper.m_MouseMoveDelegate != null && eventSinkHelper.m_MouseMoveDelegate.Equals(eventHandler))
                {
                    // The list shrinks by one here; later positions move down.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Ends the COM connection for the cookie saved when this helper was advised.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Example: cnt 1 with one MouseMove helper; after removal, both fields go
                    // null.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Ends the scan after one removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.MouseDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseDown"/> event delegate.</param>
    public void add_MouseDown(__Grid_MouseDownEventHandler eventHandler)
    {
        // Lock held across Init, Advise and the list add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy init: the connection point is only looked up once a handler is actually added.
            if (m_ConnectionPoint == null)
                Init();

            // Helpers are not reused; the old one for a removed handler is never brought back.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // The returned cookie is saved on the helper before the helper goes into the list.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // The MouseDown delegate is kept on the helper and compared by value on removal.
            eventSinkHelper.m_MouseDownDelegate = eventHandler;
            // Each successful add adds exactly one list entry.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.MouseDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MouseDown"/> event delegate.</param>
    public void remove_MouseDown(__Grid_MouseDownEventHandler eventHandler)
    {
        // Same monitor as the add path.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Returns early in effect when nothing is subscribed: cnt 0 skips the loop.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Index-based read of the current helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Other events' helpers have no MouseDown delegate and are skipped.
                if (eventSinkHelper.m_MouseDownDelegate != null && eventSinkHelper.m_MouseDownDelegate.Equals(eventHandler))
                {
                    // Removed from the list first.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Then the COM side is told to stop calling this helper.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // True only when the removed helper was the only entry left.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // No further entries are read after a removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.MaskError"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MaskError"/> event delegate.</param>
    public void add_MaskError(__Grid_MaskErrorEventHandler eventHandler)
    {
        // Locks before any shared state is read.
        System.Threading.Monitor.Enter(this);
        try
        {
            // If a prior Init failed, this is still null and the lookup runs again.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for one MaskError subscription.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise registers the helper as a sink and returns its cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Sets the MaskError field only; other event fields stay null.
            eventSinkHelper.m_MaskErrorDelegate = eventHandler;
            // Recorded after Advise succeeds.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.MaskError"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.MaskError"/> event delegate.</param>
    public void remove_MaskError(__Grid_MaskErrorEventHandler eventHandler)
    {
        // Provider lock for the search.
        System.Threading.Monitor.Enter(this);
        try
        {
            // No list, no work: cnt stays 0.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Cast of the entry at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Compares the stored MaskError delegate with eventHandler by delegate equality.
                if (eventSinkHelper.m_MaskErrorDelegate != null && eventSinkHelper.m_MaskErrorDelegate.Equals(eventHandler))
                {
                    // The entry is taken out at its found index.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Cookie from the add call ends the right connection.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Last entry gone means both fields reset.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // First match only.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.LeaveRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.LeaveRow"/> event delegate.</param>
    public void add_LeaveRow(__Grid_LeaveRowEventHandler eventHandler)
    {
        // Subscription runs under the provider lock.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Initialises the connection point and list when absent.
            if (m_ConnectionPoint == null)
                Init();

            // Each LeaveRow handler gets its own helper.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink registered; cookie returned through the out parameter.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // LeaveRow field holds the caller's delegate.
            eventSinkHelper.m_LeaveRowDelegate = eventHandler;
            // Only added once Advise has succeeded.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.LeaveRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.LeaveRow"/> event delegate.</param>
    public void remove_LeaveRow(__Grid_LeaveRowEventHandler eventHandler)
    {
        // Locks the same object as the add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Zero when the list is null, so the loop is skipped.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current helper at position i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // A helper without a LeaveRow delegate cannot match.
                if (eventSinkHelper.m_LeaveRowDelegate != null && eventSinkHelper.m_LeaveRowDelegate.Equals(eventHandler))
                {
                    // Entry removed before the COM call.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection identified by the saved cookie is ended.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Pre-removal count 1 means the list is now empty.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Stops after one removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.LeaveCell"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.LeaveCell"/> event delegate.</param>
    public void add_LeaveCell(__Grid_LeaveCellEventHandler eventHandler)
    {
        // Lock covers the whole add sequence.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init runs only when no connection point is held.
            if (m_ConnectionPoint == null)
                Init();

            // New helper for this one LeaveCell subscription.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // The COM object now holds the helper as a sink.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Only the LeaveCell delegate is set.
            eventSinkHelper.m_LeaveCellDelegate = eventHandler;
            // Entry added after a successful Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.LeaveCell"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.LeaveCell"/> event delegate.</param>
    public void remove_LeaveCell(__Grid_LeaveCellEventHandler eventHandler)
    {
        // Serialises with every add and remove.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Snapshot count; null list counts as 0.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper read at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Delegate equality against the LeaveCell field only.
                if (eventSinkHelper.m_LeaveCellDelegate != null && eventSinkHelper.m_LeaveCellDelegate.Equals(eventHandler))
                {
                    // Entry taken out of the list.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Resets both fields only when this was the last helper.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // One removal per call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.KeyUp"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyUp"/> event delegate.</param>
    public void add_KeyUp(__Grid_KeyUpEventHandler eventHandler)
    {
        // Lock taken before the lazy Init check.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lookup happens once per non-empty period of the list.
            if (m_ConnectionPoint == null)
                Init();

            // One helper per KeyUp handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise supplies the cookie used later by Unadvise.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // KeyUp delegate stored on the helper.
            eventSinkHelper.m_KeyUpDelegate = eventHandler;
            // Helper recorded in the shared list.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.KeyUp"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyUp"/> event delegate.</param>
    public void remove_KeyUp(__Grid_KeyUpEventHandler eventHandler)
    {
        // Same lock as the add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Zero when nothing is subscribed.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Reads the helper at i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // A KeyUp helper matches only if its delegate equals eventHandler.
                if (eventSinkHelper.m_KeyUpDelegate != null && eventSinkHelper.m_KeyUpDelegate.Equals(eventHandler))
                {
                    // Removed from the list by index.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Its connection is ended by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Empty list afterwards triggers the reset.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Leaves the loop after the first match.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.KeyPress"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyPress"/> event delegate.</param>
    public void add_KeyPress(__Grid_KeyPressEventHandler eventHandler)
    {
        // Provider lock for the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy lookup of the connection point.
            if (m_ConnectionPoint == null)
                Init();

            // A separate helper for each KeyPress handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Registers the sink and receives its cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Only the KeyPress field is filled.
            eventSinkHelper.m_KeyPressDelegate = eventHandler;
            // List entry made after Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.KeyPress"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyPress"/> event delegate.</param>
    public void remove_KeyPress(__Grid_KeyPressEventHandler eventHandler)
    {
        // Lock for the removal scan.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count read once, 0 for a null list.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at the current index.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Skips helpers without a KeyPress delegate.
                if (eventSinkHelper.m_KeyPressDelegate != null && eventSinkHelper.m_KeyPressDelegate.Equals(eventHandler))
                {
                    // List entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended with the saved cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset when the list held only this helper.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // First match ends the call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.KeyDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyDown"/> event delegate.</param>
    public void add_KeyDown(__Grid_KeyDownEventHandler eventHandler)
    {
        // Add runs under the provider lock.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Calls Init when no connection point is held.
            if (m_ConnectionPoint == null)
                Init();

            // New helper for this KeyDown handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink advised; cookie kept for Unadvise.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // KeyDown delegate set on the helper.
            eventSinkHelper.m_KeyDownDelegate = eventHandler;
            // Entry added to the list.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.KeyDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.KeyDown"/> event delegate.</param>
    public void remove_KeyDown(__Grid_KeyDownEventHandler eventHandler)
    {
        // Lock shared with all add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Nothing to scan when the list is null.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current entry cast to a helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality test on the KeyDown field.
                if (eventSinkHelper.m_KeyDownDelegate != null && eventSinkHelper.m_KeyDownDelegate.Equals(eventHandler))
                {
                    // Entry removed at i.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvise with this helper's cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Count was 1 before removal, so the list is empty.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Single removal per call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.SetCellText"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.SetCellText"/> event delegate.</param>
    public void add_SetCellText(__Grid_SetCellTextEventHandler eventHandler)
    {
        // Locks before touching the connection point.
        System.Threading.Monitor.Enter(this);
        try
        {
            // First subscription triggers Init.
            if (m_ConnectionPoint == null)
                Init();

            // One helper for each SetCellText subscription.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise returns the connection cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // SetCellText field holds the handler.
            eventSinkHelper.m_SetCellTextDelegate = eventHandler;
            // Recorded once advised.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.SetCellText"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.SetCellText"/> event delegate.</param>
    public void remove_SetCellText(__Grid_SetCellTextEventHandler eventHandler)
    {
        // Lock for the remove scan.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Zero count skips the loop.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Matches only a set and equal SetCellText delegate.
                if (eventSinkHelper.m_SetCellTextDelegate != null && eventSinkHelper.m_SetCellTextDelegate.Equals(eventHandler))
                {
                    // Entry removed before unadvising.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Ends that one connection.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Last helper gone: reset both fields.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Stops after removing one.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.GetCellText"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.GetCellText"/> event delegate.</param>
    public void add_GetCellText(__Grid_GetCellTextEventHandler eventHandler)
    {
        // Provider lock for the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init if the connection point is missing.
            if (m_ConnectionPoint == null)
                Init();

            // Separate helper per GetCellText handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Cookie returned by Advise.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // GetCellText delegate stored on the helper.
            eventSinkHelper.m_GetCellTextDelegate = eventHandler;
            // Entry added last.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.GetCellText"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.GetCellText"/> event delegate.</param>
    public void remove_GetCellText(__Grid_GetCellTextEventHandler eventHandler)
    {
        // Same lock as the add side.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Snapshot of the list size.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Reads the helper at position i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Delegate equality on the GetCellText field.
                if (eventSinkHelper.m_GetCellTextDelegate != null && eventSinkHelper.m_GetCellTextDelegate.Equals(eventHandler))
                {
                    // Entry leaves the list.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended with its cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset when the list is now empty.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Only the first match is removed.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.EnterRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.EnterRow"/> event delegate.</param>
    public void add_EnterRow(__Grid_EnterRowEventHandler eventHandler)
    {
        // Lock held through the whole add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy Init of connection point and list.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for this EnterRow handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Registers the sink with the connection point.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // EnterRow field set to the handler.
            eventSinkHelper.m_EnterRowDelegate = eventHandler;
            // Added after a successful Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.EnterRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.EnterRow"/> event delegate.</param>
    public void remove_EnterRow(__Grid_EnterRowEventHandler eventHandler)
    {
        // Provider lock for the search.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Null list gives 0 and no iterations.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Match on the EnterRow delegate only.
                if (eventSinkHelper.m_EnterRowDelegate != null && eventSinkHelper.m_EnterRowDelegate.Equals(eventHandler))
                {
                    // Removed from the list.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvised by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Pre-removal count of 1 means empty now.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Leaves after one removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.EditRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.EditRow"/> event delegate.</param>
    public void add_EditRow(__Grid_EditRowEventHandler eventHandler)
    {
        // Lock before the lazy check.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init runs only when needed.
            if (m_ConnectionPoint == null)
                Init();

            // One helper per EditRow handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink advised, cookie returned.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // EditRow delegate stored.
            eventSinkHelper.m_EditRowDelegate = eventHandler;
            // List entry recorded.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.EditRow"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.EditRow"/> event delegate.</param>
    public void remove_EditRow(__Grid_EditRowEventHandler eventHandler)
    {
        // Same monitor as the add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count read once; 0 when no list.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality on the EditRow field.
                if (eventSinkHelper.m_EditRowDelegate != null && eventSinkHelper.m_EditRowDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended with the saved cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset if this was the only helper.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Single removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.DblClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.DblClick"/> event delegate.</param>
    public void add_DblClick(__Grid_DblClickEventHandler eventHandler)
    {
        // Provider lock for the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy Init as in every add method.
            if (m_ConnectionPoint == null)
                Init();

            // Each DblClick handler gets its own helper.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise gives back the cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // DblClick field holds the handler.
            eventSinkHelper.m_DblClickDelegate = eventHandler;
            // Added after Advise succeeds.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.DblClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.DblClick"/> event delegate.</param>
    public void remove_DblClick(__Grid_DblClickEventHandler eventHandler)
    {
        // Lock for the scan.
        System.Threading.Monitor.Enter(this);
        try
        {
            // No list means nothing to remove.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Entry at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Matches a set, equal DblClick delegate.
                if (eventSinkHelper.m_DblClickDelegate != null && eventSinkHelper.m_DblClickDelegate.Equals(eventHandler))
                {
                    // Entry removed from the list.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Both fields cleared when the list empties.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Stops after the first match.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.ComboDropDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ComboDropDown"/> event delegate.</param>
    public void add_ComboDropDown(__Grid_ComboDropDownEventHandler eventHandler)
    {
        // Add runs under the provider lock.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init when no connection point is held.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for this ComboDropDown handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink registered; cookie returned.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // ComboDropDown delegate set.
            eventSinkHelper.m_ComboDropDownDelegate = eventHandler;
            // Entry recorded.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.ComboDropDown"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ComboDropDown"/> event delegate.</param>
    public void remove_ComboDropDown(__Grid_ComboDropDownEventHandler eventHandler)
    {
        // Same lock as the add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count snapshot; 0 for null.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality test on the ComboDropDown field.
                if (eventSinkHelper.m_ComboDropDownDelegate != null && eventSinkHelper.m_ComboDropDownDelegate.Equals(eventHandler))
                {
                    // Removed at i.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvised with its cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset when empty after removal.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // One removal per call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.ComboClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ComboClick"/> event delegate.</param>
    public void add_ComboClick(__Grid_ComboClickEventHandler eventHandler)
    {
        // Lock held across the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy Init.
            if (m_ConnectionPoint == null)
                Init();

            // New helper for this ComboClick handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise returns the cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // ComboClick field set.
            eventSinkHelper.m_ComboClickDelegate = eventHandler;
            // Added to the list.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.ComboClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ComboClick"/> event delegate.</param>
    public void remove_ComboClick(__Grid_ComboClickEventHandler eventHandler)
    {
        // Provider lock for removal.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Zero count when the list is null.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Match on the ComboClick delegate.
                if (eventSinkHelper.m_ComboClickDelegate != null && eventSinkHelper.m_ComboClickDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset if nothing remains.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // First match only.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.Click"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.Click"/> event delegate.</param>
    public void add_Click(__Grid_ClickEventHandler eventHandler)
    {
        // Lock for the Click add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init when the connection point is null.
            if (m_ConnectionPoint == null)
                Init();

            // One helper per Click handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink advised, cookie returned.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // Click delegate stored on the helper.
            eventSinkHelper.m_ClickDelegate = eventHandler;
            // Recorded after Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.Click"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.Click"/> event delegate.</param>
    public void remove_Click(__Grid_ClickEventHandler eventHandler)
    {
        // Same monitor as all other methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count read once.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current entry.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality on the Click field.
                if (eventSinkHelper.m_ClickDelegate != null && eventSinkHelper.m_ClickDelegate.Equals(eventHandler))
                {
                    // Removed from the list.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvised by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Empty list resets both fields.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Single removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.CellChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.CellChange"/> event delegate.</param>
    public void add_CellChange(__Grid_CellChangeEventHandler eventHandler)
    {
        // Provider lock for the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy Init.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for this CellChange handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise supplies the cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // CellChange field set.
            eventSinkHelper.m_CellChangeDelegate = eventHandler;
            // List entry added.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.CellChange"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.CellChange"/> event delegate.</param>
    public void remove_CellChange(__Grid_CellChangeEventHandler eventHandler)
    {
        // Lock for the scan.
        System.Threading.Monitor.Enter(this);
        try
        {
            // 0 when no list exists.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Match on the CellChange delegate.
                if (eventSinkHelper.m_CellChangeDelegate != null && eventSinkHelper.m_CellChangeDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended with its cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset when the list is empty.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // First match ends the call.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.ButtonClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ButtonClick"/> event delegate.</param>
    public void add_ButtonClick(__Grid_ButtonClickEventHandler eventHandler)
    {
        // Lock held through the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init if no connection point.
            if (m_ConnectionPoint == null)
                Init();

            // New helper per ButtonClick handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink advised; cookie kept.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // ButtonClick delegate stored.
            eventSinkHelper.m_ButtonClickDelegate = eventHandler;
            // Recorded after Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.ButtonClick"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.ButtonClick"/> event delegate.</param>
    public void remove_ButtonClick(__Grid_ButtonClickEventHandler eventHandler)
    {
        // Same lock as the add methods.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count snapshot.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality on the ButtonClick field.
                if (eventSinkHelper.m_ButtonClickDelegate != null && eventSinkHelper.m_ButtonClickDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvised by cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset on the last helper.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // One removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.BeforeUserSort"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.BeforeUserSort"/> event delegate.</param>
    public void add_BeforeUserSort(__Grid_BeforeUserSortEventHandler eventHandler)
    {
        // Provider lock for the add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Lazy Init.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for this BeforeUserSort handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Advise returns the cookie.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // BeforeUserSort field set.
            eventSinkHelper.m_BeforeUserSortDelegate = eventHandler;
            // Added after Advise.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.BeforeUserSort"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.BeforeUserSort"/> event delegate.</param>
    public void remove_BeforeUserSort(__Grid_BeforeUserSortEventHandler eventHandler)
    {
        // Lock for removal.
        System.Threading.Monitor.Enter(this);
        try
        {
            // 0 when the list is null.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Helper at index i.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Match on the BeforeUserSort delegate.
                if (eventSinkHelper.m_BeforeUserSortDelegate != null && eventSinkHelper.m_BeforeUserSortDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Connection ended.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Reset if the list is empty.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Single removal.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Adds a <see cref="FlexCell.Grid.AfterUserSort"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.AfterUserSort"/> event delegate.</param>
    public void add_AfterUserSort(__Grid_AfterUserSortEventHandler eventHandler)
    {
        // Lock for the last event's add.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Init when needed.
            if (m_ConnectionPoint == null)
                Init();

            // Helper for this AfterUserSort handler.
            __Grid_SinkHelper eventSinkHelper = new __Grid_SinkHelper();
            int cookie = 0;
            // Sink advised; cookie returned.
            m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
            eventSinkHelper.m_dwCookie = cookie;
            // AfterUserSort delegate stored.
            eventSinkHelper.m_AfterUserSortDelegate = eventHandler;
            // Entry added to the shared list.
            m_aEventSinkHelpers.Add(eventSinkHelper);
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Removes a <see cref="FlexCell.Grid.AfterUserSort"/> delegate.
    /// </summary>
    /// <param name="eventHandler">The <see cref="FlexCell.Grid.AfterUserSort"/> event delegate.</param>
    public void remove_AfterUserSort(__Grid_AfterUserSortEventHandler eventHandler)
    {
        // Same monitor as every other add and remove.
        System.Threading.Monitor.Enter(this);
        try
        {
            // Count read once; 0 for a null list.
            int cnt = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
            int i;
            for (i = 0; i < cnt; i++)
            {
                // Current helper.
                __Grid_SinkHelper eventSinkHelper = (__Grid_SinkHelper)m_aEventSinkHelpers[i];
                // Equality on the AfterUserSort field.
                if (eventSinkHelper.m_AfterUserSortDelegate != null && eventSinkHelper.m_AfterUserSortDelegate.Equals(eventHandler))
                {
                    // Entry removed.
                    m_aEventSinkHelpers.RemoveAt(i);
                    // Unadvised with its cookie.
                    m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);

                    // Both fields cleared when this was the last helper of any event.
                    if (cnt == 1)
                    {
                        m_ConnectionPoint = null;
                        m_aEventSinkHelpers = null;
                    }

                    // Stops after the first match.
                    break;
                }
            }
        }
        finally
        {
            System.Threading.Monitor.Exit(this);
        }
    }

    /// <summary>
    /// Constructor for the connection point event handler. 
    /// </summary>
    /// <param name="container">An <see cref="System.Runtime.InteropServices.UCOMIConnectionPointContainer"/> object that references the connection point container which manages the <see cref="Grid" /> object's connection point.</param>
    public __Grid_EventProvider(object container)
    {
        // Casting a COM object to this interface performs QueryInterface and throws
        // InvalidCastException when it is not supported. A null container passes the cast and only
        // fails at the first add, when Init calls FindConnectionPoint. No lookup happens here; the
        // connection point is fetched lazily.
        m_ConnectionPointContainer = (System.Runtime.InteropServices.UCOMIConnectionPointContainer)container;
    }

    /// <summary>
    /// Releases unmanaged resources.
    /// </summary>
    public void Dispose()
    {
        // The teardown that the destructor also runs is invoked directly.
        UnadviseAll();
        // Stops the runtime from running this object's finalizer later, so the teardown just done
        // is not repeated during garbage collection.
        System.GC.SuppressFinalize (this);
    }
}
}
