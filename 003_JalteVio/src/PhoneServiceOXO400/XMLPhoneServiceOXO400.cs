namespace JalteVio.PhoneServiceOXO400 {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// These accessors use a compare-and-swap loop instead of a lock. Subscribing and
        /// unsubscribing may happen from any thread, and no thread ever blocks here. Every
        /// completion event below repeats this pattern against its own field, so a change to one
        /// belongs in all of them.
        /// </summary>
        public event getPhoneBookCompletedEventHandler getPhoneBookCompleted {
            add {
                getPhoneBookCompletedEventHandler current;
                // The field is read once into a local, and every later step works on this snapshot
                // rather than rereading the field. That way the comparand passed to the exchange
                // is exactly the list the new value was built from.
                current = this.dw;
                getPhoneBookCompletedEventHandler previous;
                // Each pass recomputes from the latest value seen, so the loop repeats only while
                // other threads keep changing the field. It ends once the returned value equals
                // the snapshot, which is the case when the exchange succeeded. With no contention
                // it runs once.
                do {
                    previous = current;
                    // Delegate lists are immutable, so Combine builds a new list and leaves the
                    // snapshot untouched. Code already invoking the old list keeps a consistent
                    // set of handlers. With a null snapshot, Combine returns value itself, so the
                    // first subscriber needs no special case. Adding a null value returns the
                    // snapshot unchanged, so it does nothing.
                    getPhoneBookCompletedEventHandler updated = ((getPhoneBookCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    // CompareExchange writes the new list only if the field still holds the
                    // snapshot, and it returns whatever the field held at that moment. If another
                    // thread added or removed a handler since the read, the write is skipped and
                    // that newer value becomes the next snapshot. A plain assignment here could
                    // overwrite a concurrent change and silently lose a subscription.
                    current = System.Threading.Interlocked.CompareExchange(ref this.dw, updated, previous);
                }
                while ((current != previous));
            }
            // Unsubscribing follows the same snapshot, compute, exchange and retry cycle as add,
            // so concurrent add and remove calls on this event cannot undo each other.
            remove {
                getPhoneBookCompletedEventHandler current;
                current = this.dw;
                getPhoneBookCompletedEventHandler previous;
                do {
                    previous = current;
                    // Remove takes out the last occurrence of value's invocation list. A handler
                    // added twice stays in the list twice and needs two removals. Removing a
                    // handler that was never added, or a null value, returns the snapshot
                    // unchanged. Removing the only handler yields null, so the event goes back to
                    // having no subscribers.
                    getPhoneBookCompletedEventHandler updated = ((getPhoneBookCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    // The same publish rule as in add applies here. The removal is written only
                    // when no other thread has changed the field since the snapshot; otherwise it
                    // is recomputed from the newer list.
                    current = System.Threading.Interlocked.CompareExchange(ref this.dw, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// activateForwardCompleted keeps a handler list separate from cancelForwardCompleted. Each
        /// add or remove goes through the same retry loop described for getPhoneBookCompleted.
        /// </summary>
        public event activateForwardCompletedEventHandler activateForwardCompleted {
            add {
                activateForwardCompletedEventHandler current;
                current = this.dx;
                activateForwardCompletedEventHandler previous;
                do {
                    previous = current;
                    activateForwardCompletedEventHandler updated = ((activateForwardCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dx, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                activateForwardCompletedEventHandler current;
                current = this.dx;
                activateForwardCompletedEventHandler previous;
                do {
                    previous = current;
                    activateForwardCompletedEventHandler updated = ((activateForwardCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dx, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// This event uses a field distinct from activateForwardCompleted, so the two handler lists
        /// change independently and subscribing to one does not add to the other.
        /// </summary>
        public event cancelForwardCompletedEventHandler cancelForwardCompleted {
            add {
                cancelForwardCompletedEventHandler current;
                current = this.dy;
                cancelForwardCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelForwardCompletedEventHandler updated = ((cancelForwardCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dy, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                cancelForwardCompletedEventHandler current;
                current = this.dy;
                cancelForwardCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelForwardCompletedEventHandler updated = ((cancelForwardCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dy, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// No lock is held, so a handler may be added from inside another event's handler without
        /// risk of deadlock.
        /// </summary>
        public event getStaticStateCompletedEventHandler getStaticStateCompleted {
            add {
                getStaticStateCompletedEventHandler current;
                current = this.dz;
                getStaticStateCompletedEventHandler previous;
                do {
                    previous = current;
                    getStaticStateCompletedEventHandler updated = ((getStaticStateCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dz, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                getStaticStateCompletedEventHandler current;
                current = this.dz;
                getStaticStateCompletedEventHandler previous;
                do {
                    previous = current;
                    getStaticStateCompletedEventHandler updated = ((getStaticStateCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.dz, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// getNomadicStateCompleted has its own field, separate from getStaticStateCompleted, so an
        /// exchange on one never makes the other's loop retry.
        /// </summary>
        public event getNomadicStateCompletedEventHandler getNomadicStateCompleted {
            add {
                getNomadicStateCompletedEventHandler current;
                current = this.ea;
                getNomadicStateCompletedEventHandler previous;
                do {
                    previous = current;
                    getNomadicStateCompletedEventHandler updated = ((getNomadicStateCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ea, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                getNomadicStateCompletedEventHandler current;
                current = this.ea;
                getNomadicStateCompletedEventHandler previous;
                do {
                    previous = current;
                    getNomadicStateCompletedEventHandler updated = ((getNomadicStateCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ea, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// activateDynamicRoutingCompleted, cancelDynamicRoutingCompleted and
        /// getDynamicRoutingCompleted each keep a separate list. A retry caused by traffic on one
        /// does not affect the other two.
        /// </summary>
        public event activateDynamicRoutingCompletedEventHandler activateDynamicRoutingCompleted {
            add {
                activateDynamicRoutingCompletedEventHandler current;
                current = this.eb;
                activateDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    activateDynamicRoutingCompletedEventHandler updated = ((activateDynamicRoutingCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eb, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                activateDynamicRoutingCompletedEventHandler current;
                current = this.eb;
                activateDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    activateDynamicRoutingCompletedEventHandler updated = ((activateDynamicRoutingCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eb, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// The compare-and-swap loop repeats only while another thread changes this same field
        /// between the read and the exchange.
        /// </summary>
        public event cancelDynamicRoutingCompletedEventHandler cancelDynamicRoutingCompleted {
            add {
                cancelDynamicRoutingCompletedEventHandler current;
                current = this.ec;
                cancelDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelDynamicRoutingCompletedEventHandler updated = ((cancelDynamicRoutingCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ec, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                cancelDynamicRoutingCompletedEventHandler current;
                current = this.ec;
                cancelDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelDynamicRoutingCompletedEventHandler updated = ((cancelDynamicRoutingCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ec, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Subscribing the same handler instance twice leaves it in the list twice, so unsubscribe
        /// once for each add.
        /// </summary>
        public event getDynamicRoutingCompletedEventHandler getDynamicRoutingCompleted {
            add {
                getDynamicRoutingCompletedEventHandler current;
                current = this.ed;
                getDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    getDynamicRoutingCompletedEventHandler updated = ((getDynamicRoutingCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ed, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                getDynamicRoutingCompletedEventHandler current;
                current = this.ed;
                getDynamicRoutingCompletedEventHandler previous;
                do {
                    previous = current;
                    getDynamicRoutingCompletedEventHandler updated = ((getDynamicRoutingCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ed, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// activateDoNotDisturbCompleted and cancelDoNotDisturbCompleted use distinct fields, so
        /// subscribing to one leaves the other's list unchanged.
        /// </summary>
        public event activateDoNotDisturbCompletedEventHandler activateDoNotDisturbCompleted {
            add {
                activateDoNotDisturbCompletedEventHandler current;
                current = this.ee;
                activateDoNotDisturbCompletedEventHandler previous;
                do {
                    previous = current;
                    activateDoNotDisturbCompletedEventHandler updated = ((activateDoNotDisturbCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ee, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                activateDoNotDisturbCompletedEventHandler current;
                current = this.ee;
                activateDoNotDisturbCompletedEventHandler previous;
                do {
                    previous = current;
                    activateDoNotDisturbCompletedEventHandler updated = ((activateDoNotDisturbCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ee, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Removing a handler that was never added leaves the list as it was, and no exception is
        /// raised.
        /// </summary>
        public event cancelDoNotDisturbCompletedEventHandler cancelDoNotDisturbCompleted {
            add {
                cancelDoNotDisturbCompletedEventHandler current;
                current = this.ef;
                cancelDoNotDisturbCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelDoNotDisturbCompletedEventHandler updated = ((cancelDoNotDisturbCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ef, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                cancelDoNotDisturbCompletedEventHandler current;
                current = this.ef;
                cancelDoNotDisturbCompletedEventHandler previous;
                do {
                    previous = current;
                    cancelDoNotDisturbCompletedEventHandler updated = ((cancelDoNotDisturbCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ef, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// The cast after Combine and Remove is needed because both return the base Delegate type.
        /// It cannot fail while value and the field share this handler type.
        /// </summary>
        public event makeCallCompletedEventHandler makeCallCompleted {
            add {
                makeCallCompletedEventHandler current;
                current = this.eg;
                makeCallCompletedEventHandler previous;
                do {
                    previous = current;
                    makeCallCompletedEventHandler updated = ((makeCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eg, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                makeCallCompletedEventHandler current;
                current = this.eg;
                makeCallCompletedEventHandler previous;
                do {
                    previous = current;
                    makeCallCompletedEventHandler updated = ((makeCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eg, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// takeCallCompleted and takeCurrentCallCompleted are separate events with separate fields,
        /// so a handler must be added to each one it should hear.
        /// </summary>
        public event takeCallCompletedEventHandler takeCallCompleted {
            add {
                takeCallCompletedEventHandler current;
                current = this.eh;
                takeCallCompletedEventHandler previous;
                do {
                    previous = current;
                    takeCallCompletedEventHandler updated = ((takeCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eh, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                takeCallCompletedEventHandler current;
                current = this.eh;
                takeCallCompletedEventHandler previous;
                do {
                    previous = current;
                    takeCallCompletedEventHandler updated = ((takeCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eh, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// This event follows the same add and remove loop, and the last removal sets the field
        /// back to null.
        /// </summary>
        public event takeCurrentCallCompletedEventHandler takeCurrentCallCompleted {
            add {
                takeCurrentCallCompletedEventHandler current;
                current = this.ei;
                takeCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    takeCurrentCallCompletedEventHandler updated = ((takeCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ei, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                takeCurrentCallCompletedEventHandler current;
                current = this.ei;
                takeCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    takeCurrentCallCompletedEventHandler updated = ((takeCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ei, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Handlers removed while another thread subscribes are neither lost nor brought back,
        /// because each change is applied to the freshest list.
        /// </summary>
        public event clearCallCompletedEventHandler clearCallCompleted {
            add {
                clearCallCompletedEventHandler current;
                current = this.ej;
                clearCallCompletedEventHandler previous;
                do {
                    previous = current;
                    clearCallCompletedEventHandler updated = ((clearCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ej, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                clearCallCompletedEventHandler current;
                current = this.ej;
                clearCallCompletedEventHandler previous;
                do {
                    previous = current;
                    clearCallCompletedEventHandler updated = ((clearCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ej, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// clearCurrentCallCompleted has a list distinct from clearCallCompleted, so removing a
        /// handler from one does not remove it from the other.
        /// </summary>
        public event clearCurrentCallCompletedEventHandler clearCurrentCallCompleted {
            add {
                clearCurrentCallCompletedEventHandler current;
                current = this.ek;
                clearCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    clearCurrentCallCompletedEventHandler updated = ((clearCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ek, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                clearCurrentCallCompletedEventHandler current;
                current = this.ek;
                clearCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    clearCurrentCallCompletedEventHandler updated = ((clearCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ek, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// No lock is taken, so add and remove never block, even when called from a handler of this
        /// event.
        /// </summary>
        public event conferenceCallCompletedEventHandler conferenceCallCompleted {
            add {
                conferenceCallCompletedEventHandler current;
                current = this.el;
                conferenceCallCompletedEventHandler previous;
                do {
                    previous = current;
                    conferenceCallCompletedEventHandler updated = ((conferenceCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.el, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                conferenceCallCompletedEventHandler current;
                current = this.el;
                conferenceCallCompletedEventHandler previous;
                do {
                    previous = current;
                    conferenceCallCompletedEventHandler updated = ((conferenceCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.el, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// conferenceCurrentCallCompleted is separate from conferenceCallCompleted, and each uses
        /// the compare-and-swap loop on its own field.
        /// </summary>
        public event conferenceCurrentCallCompletedEventHandler conferenceCurrentCallCompleted {
            add {
                conferenceCurrentCallCompletedEventHandler current;
                current = this.em;
                conferenceCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    conferenceCurrentCallCompletedEventHandler updated = ((conferenceCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.em, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                conferenceCurrentCallCompletedEventHandler current;
                current = this.em;
                conferenceCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    conferenceCurrentCallCompletedEventHandler updated = ((conferenceCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.em, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Adding a null handler goes once through the loop and leaves the list unchanged.
        /// </summary>
        public event transferCallCompletedEventHandler transferCallCompleted {
            add {
                transferCallCompletedEventHandler current;
                current = this.en;
                transferCallCompletedEventHandler previous;
                do {
                    previous = current;
                    transferCallCompletedEventHandler updated = ((transferCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.en, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                transferCallCompletedEventHandler current;
                current = this.en;
                transferCallCompletedEventHandler previous;
                do {
                    previous = current;
                    transferCallCompletedEventHandler updated = ((transferCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.en, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// transferCurrentCallCompleted and blindTransferCurrentCallCompleted keep separate lists,
        /// so subscribing to one does not subscribe to the other.
        /// </summary>
        public event transferCurrentCallCompletedEventHandler transferCurrentCallCompleted {
            add {
                transferCurrentCallCompletedEventHandler current;
                current = this.eo;
                transferCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    transferCurrentCallCompletedEventHandler updated = ((transferCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eo, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                transferCurrentCallCompletedEventHandler current;
                current = this.eo;
                transferCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    transferCurrentCallCompletedEventHandler updated = ((transferCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eo, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Removal targets the last matching entry, so with the same handler added twice the
        /// earlier copy stays in place.
        /// </summary>
        public event holdCallCompletedEventHandler holdCallCompleted {
            add {
                holdCallCompletedEventHandler current;
                current = this.ep;
                holdCallCompletedEventHandler previous;
                do {
                    previous = current;
                    holdCallCompletedEventHandler updated = ((holdCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ep, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                holdCallCompletedEventHandler current;
                current = this.ep;
                holdCallCompletedEventHandler previous;
                do {
                    previous = current;
                    holdCallCompletedEventHandler updated = ((holdCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ep, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// holdCurrentCallCompleted uses its own field, distinct from holdCallCompleted, and the
        /// same lock-free pattern applies.
        /// </summary>
        public event holdCurrentCallCompletedEventHandler holdCurrentCallCompleted {
            add {
                holdCurrentCallCompletedEventHandler current;
                current = this.eq;
                holdCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    holdCurrentCallCompletedEventHandler updated = ((holdCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eq, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                holdCurrentCallCompletedEventHandler current;
                current = this.eq;
                holdCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    holdCurrentCallCompletedEventHandler updated = ((holdCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eq, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Combine appends value after the existing handlers, so handlers keep the order in which
        /// they were added.
        /// </summary>
        public event sendDTMFCompletedEventHandler sendDTMFCompleted {
            add {
                sendDTMFCompletedEventHandler current;
                current = this.er;
                sendDTMFCompletedEventHandler previous;
                do {
                    previous = current;
                    sendDTMFCompletedEventHandler updated = ((sendDTMFCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.er, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                sendDTMFCompletedEventHandler current;
                current = this.er;
                sendDTMFCompletedEventHandler previous;
                do {
                    previous = current;
                    sendDTMFCompletedEventHandler updated = ((sendDTMFCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.er, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// As with every event here, the read, combine and exchange steps must stay in this order.
        /// Reading after combining would compare against a list other than the one the update was
        /// built from.
        /// </summary>
        public event invokeCallBackDuringCallCompletedEventHandler invokeCallBackDuringCallCompleted {
            add {
                invokeCallBackDuringCallCompletedEventHandler current;
                current = this.es;
                invokeCallBackDuringCallCompletedEventHandler previous;
                do {
                    previous = current;
                    invokeCallBackDuringCallCompletedEventHandler updated = ((invokeCallBackDuringCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.es, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                invokeCallBackDuringCallCompletedEventHandler current;
                current = this.es;
                invokeCallBackDuringCallCompletedEventHandler previous;
                do {
                    previous = current;
                    invokeCallBackDuringCallCompletedEventHandler updated = ((invokeCallBackDuringCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.es, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// A handler that unsubscribes itself affects only later snapshots; any copy of the list
        /// already taken still contains it.
        /// </summary>
        public event blindTransferCurrentCallCompletedEventHandler blindTransferCurrentCallCompleted {
            add {
                blindTransferCurrentCallCompletedEventHandler current;
                current = this.et;
                blindTransferCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    blindTransferCurrentCallCompletedEventHandler updated = ((blindTransferCurrentCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.et, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                blindTransferCurrentCallCompletedEventHandler current;
                current = this.et;
                blindTransferCurrentCallCompletedEventHandler previous;
                do {
                    previous = current;
                    blindTransferCurrentCallCompletedEventHandler updated = ((blindTransferCurrentCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.et, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Concurrent subscribers each retry with the list the other produced, so both handlers end
        /// up in the final list.
        /// </summary>
        public event reconnectCallCompletedEventHandler reconnectCallCompleted {
            add {
                reconnectCallCompletedEventHandler current;
                current = this.eu;
                reconnectCallCompletedEventHandler previous;
                do {
                    previous = current;
                    reconnectCallCompletedEventHandler updated = ((reconnectCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eu, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                reconnectCallCompletedEventHandler current;
                current = this.eu;
                reconnectCallCompletedEventHandler previous;
                do {
                    previous = current;
                    reconnectCallCompletedEventHandler updated = ((reconnectCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.eu, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Remove compares target and method, so a new delegate over the same method and instance
        /// unsubscribes a handler added earlier.
        /// </summary>
        public event invokeIntrudeDuringCallCompletedEventHandler invokeIntrudeDuringCallCompleted {
            add {
                invokeIntrudeDuringCallCompletedEventHandler current;
                current = this.ev;
                invokeIntrudeDuringCallCompletedEventHandler previous;
                do {
                    previous = current;
                    invokeIntrudeDuringCallCompletedEventHandler updated = ((invokeIntrudeDuringCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ev, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                invokeIntrudeDuringCallCompletedEventHandler current;
                current = this.ev;
                invokeIntrudeDuringCallCompletedEventHandler previous;
                do {
                    previous = current;
                    invokeIntrudeDuringCallCompletedEventHandler updated = ((invokeIntrudeDuringCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ev, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// Adding a handler copies the whole invocation list, so the cost of each add grows with
        /// the number of subscribers.
        /// </summary>
        public event deflectCallCompletedEventHandler deflectCallCompleted {
            add {
                deflectCallCompletedEventHandler current;
                current = this.ew;
                deflectCallCompletedEventHandler previous;
                do {
                    previous = current;
                    deflectCallCompletedEventHandler updated = ((deflectCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ew, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                deflectCallCompletedEventHandler current;
                current = this.ew;
                deflectCallCompletedEventHandler previous;
                do {
                    previous = current;
                    deflectCallCompletedEventHandler updated = ((deflectCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ew, updated, previous);
                }
                while ((current != previous));
            }
        }
        
        /// <summary>
        /// This event's own field keeps its list apart from every other event in this class.
        /// </summary>
        public event pickupCallCompletedEventHandler pickupCallCompleted {
            add {
                pickupCallCompletedEventHandler current;
                current = this.ex;
                pickupCallCompletedEventHandler previous;
                do {
                    previous = current;
                    pickupCallCompletedEventHandler updated = ((pickupCallCompletedEventHandler)(System.Delegate.Combine(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ex, updated, previous);
                }
                while ((current != previous));
            }
            remove {
                pickupCallCompletedEventHandler current;
                current = this.ex;
                pickupCallCompletedEventHandler previous;
                do {
                    previous = current;
                    pickupCallCompletedEventHandler updated = ((pickupCallCompletedEventHandler)(System.Delegate.Remove(previous, value)));
                    current = System.Threading.Interlocked.CompareExchange(ref this.ex, updated, previous);
                }
                while ((current != previous));
            }
        }
    }
}
