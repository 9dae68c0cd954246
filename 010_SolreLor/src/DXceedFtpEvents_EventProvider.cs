/*
 * Bridges a COM object's outgoing FTP event interface to .NET delegates. Each add_ method creates
 * a sink helper, advises it on the connection point and keeps it in a list. The matching remove_
 * method finds the sink holding that delegate, unadvises it by its cookie and drops it from the
 * list. Init looks up the connection point lazily on the first add, using the container given to
 * the constructor, and it is released and cleared when the last sink of any event is removed.
 * Every add, remove and Dispose takes a lock on the provider, so the list, the cookies and the
 * connection point change together. Dispose unadvises any sinks still attached and releases the
 * connection point.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;

namespace SolreLor
{

	#region DXceedFtpEvents_EventProvider Class

	/// <summary>
	/// ComVisible(false) keeps this provider out of what is exposed to COM, so it is reached only
	/// from managed code.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	internal sealed class DXceedFtpEvents_EventProvider : SolreLor.DXceedFtpEvents_Event, IDisposable
	{
		/// <summary>
		/// Resolves the connection point for the event interface whose GUID is built below, then
		/// starts a fresh sink list. Callers run it under the lock whenever m_ConnectionPoint is
		/// null, so an add after the last removal or after Dispose runs it again and gets a new
		/// list.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint tmp = null;

			// Interface ID of the outgoing event interface, built from its 16-byte form; if the
			// COM object exposes no connection point for it, the lookup fails.
			Guid IID_DXceedFtpEvents = new Guid (new byte[] {  0x83, 0xA1, 0x8D, 0xFF, 0x74, 0x35, 0xD4, 0x11, 0x80, 0x68, 0x00, 0x60, 0x08, 0x2A, 0xE3, 0x72});
			
			// The result goes into a local out variable and reaches the field only after the call
			// returns, so a failing lookup leaves m_ConnectionPoint null and the next add tries
			// Init again.
			m_ConnectionPointContainer.FindConnectionPoint( ref IID_DXceedFtpEvents, out tmp );
			m_ConnectionPoint = tmp;
			// The list is created only here, which is why it is null before the first add and
			// after the last removal.
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		/// <summary>
		/// Each subscription gets its own sink and cookie, even for a handler that is already
		/// subscribed: two adds of one handler create two sinks, and each remove detaches only one
		/// of them.
		/// </summary>
		public void add_Disconnected(SolreLor.DXceedFtpEvents_DisconnectedEventHandler handler)
		{
			lock(this)
			{
				// Connects lazily on the first subscription, or again after the connection was
				// released.
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				// Advise registers the sink with the COM object and hands back the cookie that
				// Unadvise needs later; if it throws, nothing is added to the list.
				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				// The remove methods find sinks by delegate and detach them by this cookie, so
				// both must be stored before the sink enters the list.
				eventSink.m_dwCookie = eventCookie;
				eventSink.m_DisconnectedDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Detaches only the first sink whose Disconnected delegate equals the handler. Delegate
		/// equality compares target and method, so a newly built delegate for the same method on
		/// the same object still matches. A handler that was never added, or null, matches nothing
		/// and the call does nothing.
		/// </summary>
		public void remove_Disconnected(SolreLor.DXceedFtpEvents_DisconnectedEventHandler handler)
		{
			lock(this)
			{
				// The list is null before the first add and after the last removal or Dispose, and
				// then there is nothing to detach.
				if(m_aEventSinkHelpers != null)
				{
					// count is read before the loop; it stays usable because the loop breaks right
					// after the single RemoveAt, and it also tells whether the removed sink was
					// the last one.
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						// Sinks created for other events leave this delegate null, and the null
						// check skips them.
						if(sink.m_DisconnectedDelegate != null && sink.m_DisconnectedDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// Unadvise uses the cookie kept on the sink, so the COM object stops
							// calling that sink.
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							// count was read before RemoveAt, so 1 means the list is now empty.
							// Example: with sinks A and B, removing A sees count 2 and keeps the
							// connection; removing B then sees count 1 and releases it.
							if(count == 1)
							{
								// Releasing the wrapper and nulling both fields puts the provider
								// back in its unconnected state, and the next add calls Init
								// again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							// Stop at the first match: the entries after i have shifted down, and
							// the cached count is now one too large.
							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Same pattern as add_Disconnected; only the FileMatched delegate field is set on the new
		/// sink.
		/// </summary>
		public void add_FileMatched(SolreLor.DXceedFtpEvents_FileMatchedEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_FileMatchedDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Matches only on the FileMatched delegate, so a sink made for another event is never
		/// removed here.
		/// </summary>
		public void remove_FileMatched(SolreLor.DXceedFtpEvents_FileMatchedEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_FileMatchedDelegate != null && sink.m_FileMatchedDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							// The connection point is shared by all events, so it is released only
							// when the whole list empties, not when one event has no handlers
							// left.
							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// A sink made here answers only through its FileTransferStatus delegate; the other
		/// delegate fields on it stay null.
		/// </summary>
		public void add_FileTransferStatus(SolreLor.DXceedFtpEvents_FileTransferStatusEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_FileTransferStatusDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Removes one FileTransferStatus subscription per call; a handler added twice needs two
		/// calls to be fully detached.
		/// </summary>
		public void remove_FileTransferStatus(SolreLor.DXceedFtpEvents_FileTransferStatusEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_FileTransferStatusDelegate != null && sink.m_FileTransferStatusDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Init and Advise both run inside the lock, so a concurrent remove cannot release the
		/// connection point between them.
		/// </summary>
		public void add_ListingFolderItem(SolreLor.DXceedFtpEvents_ListingFolderItemEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ListingFolderItemDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Holding the lock across Unadvise and the release keeps an add from advising a sink on a
		/// connection point that is being released.
		/// </summary>
		public void remove_ListingFolderItem(SolreLor.DXceedFtpEvents_ListingFolderItemEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ListingFolderItemDelegate != null && sink.m_ListingFolderItemDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// If a null handler is passed, a sink is still advised and listed, but no remove method
		/// can match it, so it stays attached until Dispose.
		/// </summary>
		public void add_LoggingCommandLine(SolreLor.DXceedFtpEvents_LoggingCommandLineEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_LoggingCommandLineDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Removing the last LoggingCommandLine sink releases the connection only when no sinks for
		/// other events remain.
		/// </summary>
		public void remove_LoggingCommandLine(SolreLor.DXceedFtpEvents_LoggingCommandLineEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_LoggingCommandLineDelegate != null && sink.m_LoggingCommandLineDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Sinks are appended in subscription order, and removal always takes the earliest matching
		/// one.
		/// </summary>
		public void add_ParsingListLine(SolreLor.DXceedFtpEvents_ParsingListLineEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ParsingListLineDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// A failing Unadvise comes after RemoveAt, so the sink is already out of the list when the
		/// exception leaves the lock.
		/// </summary>
		public void remove_ParsingListLine(SolreLor.DXceedFtpEvents_ParsingListLineEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ParsingListLineDelegate != null && sink.m_ParsingListLineDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Like the other add methods, it advises before storing the cookie and adding the sink.
		/// </summary>
		public void add_ProcessCompleted(SolreLor.DXceedFtpEvents_ProcessCompletedEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ProcessCompletedDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// The scan is linear over all sinks of all events, so its cost grows with the total number
		/// of subscriptions.
		/// </summary>
		public void remove_ProcessCompleted(SolreLor.DXceedFtpEvents_ProcessCompletedEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ProcessCompletedDelegate != null && sink.m_ProcessCompletedDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// ReceivingFile subscriptions share the list and connection point with every other event
		/// on this provider.
		/// </summary>
		public void add_ReceivingFile(SolreLor.DXceedFtpEvents_ReceivingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ReceivingFileDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Only a delegate equal to the one added for ReceivingFile is matched here.
		/// </summary>
		public void remove_ReceivingFile(SolreLor.DXceedFtpEvents_ReceivingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ReceivingFileDelegate != null && sink.m_ReceivingFileDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// A new sink is made per subscription, so each handler has its own cookie on the COM side.
		/// </summary>
		public void add_ReceivingMemoryFileData(SolreLor.DXceedFtpEvents_ReceivingMemoryFileDataEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ReceivingMemoryFileDataDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Once the cached count reaches 1, the remove releases the connection, whatever event the
		/// other sinks served.
		/// </summary>
		public void remove_ReceivingMemoryFileData(SolreLor.DXceedFtpEvents_ReceivingMemoryFileDataEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ReceivingMemoryFileDataDelegate != null && sink.m_ReceivingMemoryFileDataDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Adds a ReplacingFile subscription, connecting first if no connection point is held.
		/// </summary>
		public void add_ReplacingFile(SolreLor.DXceedFtpEvents_ReplacingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ReplacingFileDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// A remove of a handler not currently subscribed leaves the list and the connection
		/// untouched.
		/// </summary>
		public void remove_ReplacingFile(SolreLor.DXceedFtpEvents_ReplacingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ReplacingFileDelegate != null && sink.m_ReplacingFileDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// ScanningFolder handlers go through the same advise-and-record sequence as every other
		/// event.
		/// </summary>
		public void add_ScanningFolder(SolreLor.DXceedFtpEvents_ScanningFolderEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_ScanningFolderDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Removes the earliest ScanningFolder sink with an equal delegate and unadvises it.
		/// </summary>
		public void remove_ScanningFolder(SolreLor.DXceedFtpEvents_ScanningFolderEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_ScanningFolderDelegate != null && sink.m_ScanningFolderDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// If the connection point was released earlier, this add runs Init again, which also
		/// creates a new list.
		/// </summary>
		public void add_SendingFile(SolreLor.DXceedFtpEvents_SendingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_SendingFileDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Matching is by delegate equality, not by reference, for SendingFile as for the other
		/// events.
		/// </summary>
		public void remove_SendingFile(SolreLor.DXceedFtpEvents_SendingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_SendingFileDelegate != null && sink.m_SendingFileDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// The SkippingFile delegate is stored only after Advise succeeded.
		/// </summary>
		public void add_SkippingFile(SolreLor.DXceedFtpEvents_SkippingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_SkippingFileDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// The loop stops at the first SkippingFile match; duplicates need further calls.
		/// </summary>
		public void remove_SkippingFile(SolreLor.DXceedFtpEvents_SkippingFileEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_SkippingFileDelegate != null && sink.m_SkippingFileDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// AccountRequired subscriptions follow the same lazy-connect pattern.
		/// </summary>
		public void add_AccountRequired(SolreLor.DXceedFtpEvents_AccountRequiredEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_AccountRequiredDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Detaches one AccountRequired sink; the connection is freed only when no sink of any kind
		/// is left.
		/// </summary>
		public void remove_AccountRequired(SolreLor.DXceedFtpEvents_AccountRequiredEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_AccountRequiredDelegate != null && sink.m_AccountRequiredDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// PasswordRequired handlers get their own sink and cookie like every other event.
		/// </summary>
		public void add_PasswordRequired(SolreLor.DXceedFtpEvents_PasswordRequiredEventHandler handler)
		{
			lock(this)
			{
				if(m_ConnectionPoint == null)
					Init();

				SolreLor.DXceedFtpEvents_SinkHelper eventSink = new SolreLor.DXceedFtpEvents_SinkHelper();
				int eventCookie = 0;

				m_ConnectionPoint.Advise(eventSink, out eventCookie);

				eventSink.m_dwCookie = eventCookie;
				eventSink.m_PasswordRequiredDelegate = handler;
				m_aEventSinkHelpers.Add(eventSink);
			}
		}

		/// <summary>
		/// Removes the first PasswordRequired sink whose delegate equals the handler, releasing the
		/// connection if it was the last sink.
		/// </summary>
		public void remove_PasswordRequired(SolreLor.DXceedFtpEvents_PasswordRequiredEventHandler handler)
		{
			lock(this)
			{
				if(m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for(int i = 0; i < count; i++)
					{
						SolreLor.DXceedFtpEvents_SinkHelper sink = (SolreLor.DXceedFtpEvents_SinkHelper)m_aEventSinkHelpers[i];
						if(sink.m_PasswordRequiredDelegate != null && sink.m_PasswordRequiredDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);

							if(count == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}

							break;
						}
					}
				}
			}
		}

		/// <summary>
		/// Container passed to the constructor and kept for the provider's lifetime, so a released
		/// connection point can be looked up again, even after Dispose.
		/// </summary>
		System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Sinks currently advised, one per add call, in subscription order; Init creates it, and
		/// the same code paths that release the connection point clear it.
		/// </summary>
		System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Connection point found by Init; null means not connected, and each add checks it to
		/// decide whether to call Init.
		/// </summary>
		System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Only stores the container, and no COM call happens until the first handler is added. The
		/// cast throws InvalidCastException if the object does not expose
		/// IConnectionPointContainer; a null argument passes the cast and fails only when Init uses
		/// it.
		/// </summary>
		public DXceedFtpEvents_EventProvider(object objInterface)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)objInterface;
		}

		/// <summary>
		/// Detaches every sink still attached, releases the connection point, and suppresses
		/// finalization.
		/// </summary>
		public void Dispose()
		{
			// Takes the same lock as the add and remove methods, so disposal cannot interleave
			// with a subscription change.
			lock(this)
			{
				if(m_ConnectionPoint != null)
				{
					if(m_aEventSinkHelpers != null)
					{
						// Each remaining sink is unadvised by its own cookie before the shared
						// connection point is released.
						foreach(SolreLor.DXceedFtpEvents_SinkHelper sink in m_aEventSinkHelpers)
							m_ConnectionPoint.Unadvise(sink.m_dwCookie);
						m_aEventSinkHelpers = null;
					}
					// The release happens whenever a connection point is held, even if the list is
					// already null.
					System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
				}
			}
			// Runs outside the lock and even when nothing was connected; a second Dispose finds
			// both fields null and only repeats this call.
			GC.SuppressFinalize(this);
		}
	}
	#endregion DXceedFtpEvents_EventProvider Class
}
