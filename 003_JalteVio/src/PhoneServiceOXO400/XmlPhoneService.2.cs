#pragma warning disable 1591

namespace JalteVio.PhoneServiceOXO400 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Subscribing and unsubscribing use a lock-free compare-and-swap loop instead of a lock,
        /// so several threads can add or remove handlers at once without losing a change. Delegates
        /// are immutable, so each pass builds a new combined delegate and publishes it only if the
        /// field still holds the snapshot it was built from.
        /// </summary>
        public event groupPickupCompletedEventHandler groupPickupCompleted {
            add {
                // Read the field once; the loop below retries from whatever value the failed swap
                // returns, not from a fresh read.
                groupPickupCompletedEventHandler current = ey;
                groupPickupCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    // Combine returns a new delegate and never mutates the snapshot. A null
                    // snapshot yields just the new handler, and a null handler leaves the list
                    // unchanged. Adding the same handler twice puts it in the list twice, so it
                    // would then run twice per completion.
                    groupPickupCompletedEventHandler updated = (groupPickupCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    // CompareExchange writes the new list only if the field still equals the
                    // snapshot, and always returns the value it found. If another thread changed
                    // the field in between, that value differs from the snapshot and the loop
                    // rebuilds on top of it.
                    current = System.Threading.Interlocked.CompareExchange(ref ey, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            // Removal follows the same retry pattern as subscribing, so a concurrent add is never
            // overwritten by a stale list.
            remove {
                groupPickupCompletedEventHandler current = ey;
                groupPickupCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    // Remove drops only the last occurrence of the handler. If the handler is not
                    // subscribed, the same list comes back and the swap is a no-op. Removing the
                    // only handler gives null, which leaves the event with no subscribers.
                    groupPickupCompletedEventHandler updated = (groupPickupCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    // The casts to object in the loop condition force a reference comparison.
                    // Delegate equality operators compare invocation lists, which could end the
                    // loop even though another thread had swapped in a different but equal list.
                    current = System.Threading.Interlocked.CompareExchange(ref ey, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free add and remove pattern as groupPickupCompleted, applied to
        /// getCallInfoCompleted.
        /// </summary>
        public event getCallInfoCompletedEventHandler getCallInfoCompleted {
            add {
                getCallInfoCompletedEventHandler current = ez;
                getCallInfoCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallInfoCompletedEventHandler updated = (getCallInfoCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ez, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getCallInfoCompletedEventHandler current = ez;
                getCallInfoCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallInfoCompletedEventHandler updated = (getCallInfoCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ez, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getCallCapabilitiesCompleted.
        /// </summary>
        public event getCallCapabilitiesCompletedEventHandler getCallCapabilitiesCompleted {
            add {
                getCallCapabilitiesCompletedEventHandler current = fa;
                getCallCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallCapabilitiesCompletedEventHandler updated = (getCallCapabilitiesCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fa, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getCallCapabilitiesCompletedEventHandler current = fa;
                getCallCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallCapabilitiesCompletedEventHandler updated = (getCallCapabilitiesCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fa, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getCurrentCallCapabilitiesCompleted.
        /// </summary>
        public event getCurrentCallCapabilitiesCompletedEventHandler getCurrentCallCapabilitiesCompleted {
            add {
                getCurrentCallCapabilitiesCompletedEventHandler current = fb;
                getCurrentCallCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCurrentCallCapabilitiesCompletedEventHandler updated = (getCurrentCallCapabilitiesCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fb, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getCurrentCallCapabilitiesCompletedEventHandler current = fb;
                getCurrentCallCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCurrentCallCapabilitiesCompletedEventHandler updated = (getCurrentCallCapabilitiesCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fb, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getCallStateCompleted.
        /// </summary>
        public event getCallStateCompletedEventHandler getCallStateCompleted {
            add {
                getCallStateCompletedEventHandler current = fc;
                getCallStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallStateCompletedEventHandler updated = (getCallStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fc, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getCallStateCompletedEventHandler current = fc;
                getCallStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallStateCompletedEventHandler updated = (getCallStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fc, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getDeviceStatusCompleted.
        /// </summary>
        public event getDeviceStatusCompletedEventHandler getDeviceStatusCompleted {
            add {
                getDeviceStatusCompletedEventHandler current = fd;
                getDeviceStatusCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getDeviceStatusCompletedEventHandler updated = (getDeviceStatusCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fd, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getDeviceStatusCompletedEventHandler current = fd;
                getDeviceStatusCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getDeviceStatusCompletedEventHandler updated = (getDeviceStatusCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fd, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to
        /// getPhoneSetProgrammingCapabilitiesCompleted.
        /// </summary>
        public event getPhoneSetProgrammingCapabilitiesCompletedEventHandler getPhoneSetProgrammingCapabilitiesCompleted {
            add {
                getPhoneSetProgrammingCapabilitiesCompletedEventHandler current = fe;
                getPhoneSetProgrammingCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getPhoneSetProgrammingCapabilitiesCompletedEventHandler updated = (getPhoneSetProgrammingCapabilitiesCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fe, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getPhoneSetProgrammingCapabilitiesCompletedEventHandler current = fe;
                getPhoneSetProgrammingCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getPhoneSetProgrammingCapabilitiesCompletedEventHandler updated = (getPhoneSetProgrammingCapabilitiesCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fe, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to setForwardStateCompleted.
        /// </summary>
        public event setForwardStateCompletedEventHandler setForwardStateCompleted {
            add {
                setForwardStateCompletedEventHandler current = ff;
                setForwardStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setForwardStateCompletedEventHandler updated = (setForwardStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ff, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                setForwardStateCompletedEventHandler current = ff;
                setForwardStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setForwardStateCompletedEventHandler updated = (setForwardStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ff, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to setDoNotDisturbStateCompleted.
        /// </summary>
        public event setDoNotDisturbStateCompletedEventHandler setDoNotDisturbStateCompleted {
            add {
                setDoNotDisturbStateCompletedEventHandler current = fg;
                setDoNotDisturbStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setDoNotDisturbStateCompletedEventHandler updated = (setDoNotDisturbStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fg, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                setDoNotDisturbStateCompletedEventHandler current = fg;
                setDoNotDisturbStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setDoNotDisturbStateCompletedEventHandler updated = (setDoNotDisturbStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fg, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to activatePersonalAttendantCompleted.
        /// </summary>
        public event activatePersonalAttendantCompletedEventHandler activatePersonalAttendantCompleted {
            add {
                activatePersonalAttendantCompletedEventHandler current = fh;
                activatePersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    activatePersonalAttendantCompletedEventHandler updated = (activatePersonalAttendantCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fh, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                activatePersonalAttendantCompletedEventHandler current = fh;
                activatePersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    activatePersonalAttendantCompletedEventHandler updated = (activatePersonalAttendantCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fh, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to cancelPersonalAttendantCompleted.
        /// </summary>
        public event cancelPersonalAttendantCompletedEventHandler cancelPersonalAttendantCompleted {
            add {
                cancelPersonalAttendantCompletedEventHandler current = fi;
                cancelPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    cancelPersonalAttendantCompletedEventHandler updated = (cancelPersonalAttendantCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fi, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                cancelPersonalAttendantCompletedEventHandler current = fi;
                cancelPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    cancelPersonalAttendantCompletedEventHandler updated = (cancelPersonalAttendantCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fi, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getPersonalAttendantCompleted.
        /// </summary>
        public event getPersonalAttendantCompletedEventHandler getPersonalAttendantCompleted {
            add {
                getPersonalAttendantCompletedEventHandler current = fj;
                getPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getPersonalAttendantCompletedEventHandler updated = (getPersonalAttendantCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fj, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getPersonalAttendantCompletedEventHandler current = fj;
                getPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getPersonalAttendantCompletedEventHandler updated = (getPersonalAttendantCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fj, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to setPersonalAttendantCompleted.
        /// </summary>
        public event setPersonalAttendantCompletedEventHandler setPersonalAttendantCompleted {
            add {
                setPersonalAttendantCompletedEventHandler current = fk;
                setPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setPersonalAttendantCompletedEventHandler updated = (setPersonalAttendantCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fk, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                setPersonalAttendantCompletedEventHandler current = fk;
                setPersonalAttendantCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    setPersonalAttendantCompletedEventHandler updated = (setPersonalAttendantCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fk, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_callStateCompleted.
        /// </summary>
        public event e_callStateCompletedEventHandler e_callStateCompleted {
            add {
                e_callStateCompletedEventHandler current = fl;
                e_callStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_callStateCompletedEventHandler updated = (e_callStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fl, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_callStateCompletedEventHandler current = fl;
                e_callStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_callStateCompletedEventHandler updated = (e_callStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fl, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_phoneStaticStateCompleted.
        /// </summary>
        public event e_phoneStaticStateCompletedEventHandler e_phoneStaticStateCompleted {
            add {
                e_phoneStaticStateCompletedEventHandler current = fm;
                e_phoneStaticStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_phoneStaticStateCompletedEventHandler updated = (e_phoneStaticStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fm, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_phoneStaticStateCompletedEventHandler current = fm;
                e_phoneStaticStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_phoneStaticStateCompletedEventHandler updated = (e_phoneStaticStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fm, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_nomadeStateCompleted.
        /// </summary>
        public event e_nomadeStateCompletedEventHandler e_nomadeStateCompleted {
            add {
                e_nomadeStateCompletedEventHandler current = fn;
                e_nomadeStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_nomadeStateCompletedEventHandler updated = (e_nomadeStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fn, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_nomadeStateCompletedEventHandler current = fn;
                e_nomadeStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_nomadeStateCompletedEventHandler updated = (e_nomadeStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fn, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_personalAttendantStateCompleted.
        /// </summary>
        public event e_personalAttendantStateCompletedEventHandler e_personalAttendantStateCompleted {
            add {
                e_personalAttendantStateCompletedEventHandler current = fo;
                e_personalAttendantStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_personalAttendantStateCompletedEventHandler updated = (e_personalAttendantStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fo, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_personalAttendantStateCompletedEventHandler current = fo;
                e_personalAttendantStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_personalAttendantStateCompletedEventHandler updated = (e_personalAttendantStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fo, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_unanswdCallNotifCompleted.
        /// </summary>
        public event e_unanswdCallNotifCompletedEventHandler e_unanswdCallNotifCompleted {
            add {
                e_unanswdCallNotifCompletedEventHandler current = fp;
                e_unanswdCallNotifCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_unanswdCallNotifCompletedEventHandler updated = (e_unanswdCallNotifCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fp, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_unanswdCallNotifCompletedEventHandler current = fp;
                e_unanswdCallNotifCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_unanswdCallNotifCompletedEventHandler updated = (e_unanswdCallNotifCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fp, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to e_callChangeCompleted.
        /// </summary>
        public event e_callChangeCompletedEventHandler e_callChangeCompleted {
            add {
                e_callChangeCompletedEventHandler current = fq;
                e_callChangeCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_callChangeCompletedEventHandler updated = (e_callChangeCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fq, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                e_callChangeCompletedEventHandler current = fq;
                e_callChangeCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    e_callChangeCompletedEventHandler updated = (e_callChangeCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fq, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getCallRecordCapabilitiesCompleted.
        /// </summary>
        public event getCallRecordCapabilitiesCompletedEventHandler getCallRecordCapabilitiesCompleted {
            add {
                getCallRecordCapabilitiesCompletedEventHandler current = fr;
                getCallRecordCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallRecordCapabilitiesCompletedEventHandler updated = (getCallRecordCapabilitiesCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fr, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getCallRecordCapabilitiesCompletedEventHandler current = fr;
                getCallRecordCapabilitiesCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getCallRecordCapabilitiesCompletedEventHandler updated = (getCallRecordCapabilitiesCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fr, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to startRecordCompleted.
        /// </summary>
        public event startRecordCompletedEventHandler startRecordCompleted {
            add {
                startRecordCompletedEventHandler current = fs;
                startRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    startRecordCompletedEventHandler updated = (startRecordCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fs, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                startRecordCompletedEventHandler current = fs;
                startRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    startRecordCompletedEventHandler updated = (startRecordCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fs, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to stopRecordCompleted.
        /// </summary>
        public event stopRecordCompletedEventHandler stopRecordCompleted {
            add {
                stopRecordCompletedEventHandler current = ft;
                stopRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    stopRecordCompletedEventHandler updated = (stopRecordCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ft, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                stopRecordCompletedEventHandler current = ft;
                stopRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    stopRecordCompletedEventHandler updated = (stopRecordCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref ft, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to pauseRecordCompleted.
        /// </summary>
        public event pauseRecordCompletedEventHandler pauseRecordCompleted {
            add {
                pauseRecordCompletedEventHandler current = fu;
                pauseRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    pauseRecordCompletedEventHandler updated = (pauseRecordCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fu, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                pauseRecordCompletedEventHandler current = fu;
                pauseRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    pauseRecordCompletedEventHandler updated = (pauseRecordCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fu, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to continueRecordCompleted.
        /// </summary>
        public event continueRecordCompletedEventHandler continueRecordCompleted {
            add {
                continueRecordCompletedEventHandler current = fv;
                continueRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    continueRecordCompletedEventHandler updated = (continueRecordCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fv, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                continueRecordCompletedEventHandler current = fv;
                continueRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    continueRecordCompletedEventHandler updated = (continueRecordCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fv, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to cancelRecordCompleted.
        /// </summary>
        public event cancelRecordCompletedEventHandler cancelRecordCompleted {
            add {
                cancelRecordCompletedEventHandler current = fw;
                cancelRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    cancelRecordCompletedEventHandler updated = (cancelRecordCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fw, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                cancelRecordCompletedEventHandler current = fw;
                cancelRecordCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    cancelRecordCompletedEventHandler updated = (cancelRecordCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fw, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// Same lock-free subscription pattern, applied to getRecordStateCompleted.
        /// </summary>
        public event getRecordStateCompletedEventHandler getRecordStateCompleted {
            add {
                getRecordStateCompletedEventHandler current = fx;
                getRecordStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getRecordStateCompletedEventHandler updated = (getRecordStateCompletedEventHandler)System.Delegate.Combine(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fx, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
            remove {
                getRecordStateCompletedEventHandler current = fx;
                getRecordStateCompletedEventHandler snapshot;
                do {
                    snapshot = current;
                    getRecordStateCompletedEventHandler updated = (getRecordStateCompletedEventHandler)System.Delegate.Remove(snapshot, value);
                    current = System.Threading.Interlocked.CompareExchange(ref fx, updated, snapshot);
                }
                while ((object)current != (object)snapshot);
            }
        }

        /// <summary>
        /// This is an RPC-style SOAP call, so the operation name and both namespaces must match the
        /// service's WSDL exactly. If they do not, the server will not recognise the request.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("login", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexLogonResult login(UserLogin invoke) {
            // Invoke runs synchronously and blocks the calling thread until the response arrives.
            // A SOAP fault from the server is thrown as a SoapException, and a transport failure
            // as a WebException, rather than coming back as a result.
            object[] results = this.Invoke("login", new object[] {
                        invoke});
            // The first element of the result array is the return value. The cast throws
            // InvalidCastException if the response deserialises to another type.
            return ((RallarexLogonResult)(results[0]));
        }
        
        /// <summary>
        /// This starts the call under the older Begin/End pattern. The returned IAsyncResult must
        /// be passed to Endlogin to get the result, or to see any exception the call raised.
        /// </summary>
        public System.IAsyncResult Beginlogin(UserLogin invoke, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("login", new object[] {
                        invoke}, callback, asyncState);
        }
        
        /// <summary>
        /// EndInvoke blocks until the call started by Beginlogin finishes, then rethrows any fault
        /// from it. It accepts only an IAsyncResult produced by this proxy's BeginInvoke.
        /// </summary>
        public RallarexLogonResult Endlogin(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((RallarexLogonResult)(results[0]));
        }
        
        /// <summary>
        /// Passing null user state means the completion arguments cannot tell this call apart from
        /// other pending login calls.
        /// </summary>
        public void loginAsync(UserLogin invoke) {
            this.loginAsync(invoke, null);
        }
        
        /// <summary>
        /// This is the event-based async variant. The completion is posted back through the
        /// synchronization context captured when the call starts, so in a UI the handler runs on
        /// the calling thread.
        /// </summary>
        public void loginAsync(UserLogin invoke, object userState) {
            // The callback is created on first use and then reused for every later login call on
            // this proxy instance.
            if ((this.loginOperationCompleted == null)) {
                this.loginOperationCompleted = new System.Threading.SendOrPostCallback(this.OnloginOperationCompleted);
            }
            // The userState is handed back unchanged in the completion arguments. It is the
            // caller's only way to match a completion to the request that caused it.
            this.InvokeAsync("login", new object[] {
                        invoke}, this.loginOperationCompleted, userState);
        }

        /// <summary>
        /// This runs once per completed loginAsync call, whether the call succeeded, failed or was
        /// cancelled.
        /// </summary>
        private void OnloginOperationCompleted(object arg) {
            // With no subscriber, the result is dropped, and so is any error: an asynchronous
            // failure with nothing listening goes unseen.
            if ((this.dc != null)) {
                // The argument is always the InvokeCompletedEventArgs built by InvokeAsync, so
                // this cast matches what the callback registered above receives.
                InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                // Error and Cancelled are passed through as they are. The Results array is kept
                // inside the new arguments object rather than cast here, so reading the result
                // from a failed call is left to those arguments.
                this.dc(this, new loginCompletedEventArgs(args.Results, args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <summary>
        /// Like login, this RPC call must match the service's operation name and namespaces
        /// exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapRpcMethodAttribute("logout", RequestNamespace="http://xmlapi.alcatel.com/phone", ResponseNamespace="http://xmlapi.alcatel.com/phone")]
        public RallarexStatus logout(string sessionId) {
            // The session identifier is sent exactly as given. This method never checks it for
            // null or for a value that login returned.
            object[] results = this.Invoke("logout", new object[] {
                        sessionId});
            // The returned status is the first result element. As with login, a SOAP fault is
            // thrown as an exception instead of being returned as a status.
            return ((RallarexStatus)(results[0]));
        }
    }
}

#pragma warning restore 1591
