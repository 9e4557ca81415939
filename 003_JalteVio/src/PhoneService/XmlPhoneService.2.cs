namespace JalteVio.PhoneService {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Threading;
    using System.Xml.Serialization;

    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Atomically appends value to the delegate list held in handlerField. T must be a delegate
        /// type. The casts through object let this compile under a plain class constraint, and a
        /// non-delegate T fails at the cast at run time.
        /// </summary>
        private static void CombineHandler<T>(ref T handlerField, T value) where T : class {
            // The field is read once here. After that, each retry uses the value CompareExchange
            // returned rather than reading the field again.
            T current = handlerField;
            T previous;
            do {
                previous = current;
                // If previous is null, Combine returns value itself. If value is null, it returns
                // previous, so nothing changes. Adding the same handler twice lists it twice, and
                // it runs twice per notice.
                T combined = (T)(object)Delegate.Combine((Delegate)(object)previous, (Delegate)(object)value);
                // CompareExchange stores combined only if the field still holds previous, and it
                // returns what it found. If another thread changed the field after it was read,
                // the loop retries with that newer list, so a concurrent add or remove is never
                // lost. Delegates are immutable, so a thread already invoking the old list is
                // unaffected.
                current = Interlocked.CompareExchange(ref handlerField, combined, previous);
            } while (current != previous);
        }
        
        /// <summary>
        /// Atomically removes value from the delegate list held in handlerField, using the same
        /// retry loop as CombineHandler.
        /// </summary>
        private static void RemoveHandler<T>(ref T handlerField, T value) where T : class {
            T current = handlerField;
            T previous;
            do {
                previous = current;
                // Remove drops only the last occurrence of value. If value is absent or null,
                // previous comes back unchanged and the loop ends after one pass. Removing the
                // only handler leaves null.
                T remaining = (T)(object)Delegate.Remove((Delegate)(object)previous, (Delegate)(object)value);
                current = Interlocked.CompareExchange(ref handlerField, remaining, previous);
            } while (current != previous);
        }
        
        /// <remarks/>
        public event getPhoneBookCompletedEventHandler getPhoneBookCompleted {
            // Every completion event below subscribes and unsubscribes through these helpers. This
            // lets several threads add or remove handlers at once without a lock.
            add { CombineHandler(ref gr, value); }
            remove { RemoveHandler(ref gr, value); }
        }
        
        /// <remarks/>
        public event activateForwardCompletedEventHandler activateForwardCompleted {
            add { CombineHandler(ref gs, value); }
            remove { RemoveHandler(ref gs, value); }
        }
        
        /// <remarks/>
        public event cancelForwardCompletedEventHandler cancelForwardCompleted {
            add { CombineHandler(ref gt, value); }
            remove { RemoveHandler(ref gt, value); }
        }
        
        /// <remarks/>
        public event getStaticStateCompletedEventHandler getStaticStateCompleted {
            add { CombineHandler(ref gu, value); }
            remove { RemoveHandler(ref gu, value); }
        }
        
        /// <remarks/>
        public event getNomadicStateCompletedEventHandler getNomadicStateCompleted {
            add { CombineHandler(ref gv, value); }
            remove { RemoveHandler(ref gv, value); }
        }
        
        /// <remarks/>
        public event activateDynamicRoutingCompletedEventHandler activateDynamicRoutingCompleted {
            add { CombineHandler(ref gw, value); }
            remove { RemoveHandler(ref gw, value); }
        }
        
        /// <remarks/>
        public event cancelDynamicRoutingCompletedEventHandler cancelDynamicRoutingCompleted {
            add { CombineHandler(ref gx, value); }
            remove { RemoveHandler(ref gx, value); }
        }
        
        /// <remarks/>
        public event getDynamicRoutingCompletedEventHandler getDynamicRoutingCompleted {
            add { CombineHandler(ref gy, value); }
            remove { RemoveHandler(ref gy, value); }
        }
        
        /// <remarks/>
        public event activateDoNotDisturbCompletedEventHandler activateDoNotDisturbCompleted {
            add { CombineHandler(ref gz, value); }
            remove { RemoveHandler(ref gz, value); }
        }
        
        /// <remarks/>
        public event cancelDoNotDisturbCompletedEventHandler cancelDoNotDisturbCompleted {
            add { CombineHandler(ref ha, value); }
            remove { RemoveHandler(ref ha, value); }
        }
        
        /// <remarks/>
        public event makeCallCompletedEventHandler makeCallCompleted {
            add { CombineHandler(ref hb, value); }
            remove { RemoveHandler(ref hb, value); }
        }
        
        /// <remarks/>
        public event takeCallCompletedEventHandler takeCallCompleted {
            add { CombineHandler(ref hc, value); }
            remove { RemoveHandler(ref hc, value); }
        }
        
        /// <remarks/>
        public event takeCurrentCallCompletedEventHandler takeCurrentCallCompleted {
            add { CombineHandler(ref hd, value); }
            remove { RemoveHandler(ref hd, value); }
        }
        
        /// <remarks/>
        public event clearCallCompletedEventHandler clearCallCompleted {
            add { CombineHandler(ref he, value); }
            remove { RemoveHandler(ref he, value); }
        }
        
        /// <remarks/>
        public event clearCurrentCallCompletedEventHandler clearCurrentCallCompleted {
            add { CombineHandler(ref hf, value); }
            remove { RemoveHandler(ref hf, value); }
        }
        
        /// <remarks/>
        public event conferenceCallCompletedEventHandler conferenceCallCompleted {
            add { CombineHandler(ref hg, value); }
            remove { RemoveHandler(ref hg, value); }
        }
        
        /// <remarks/>
        public event conferenceCurrentCallCompletedEventHandler conferenceCurrentCallCompleted {
            add { CombineHandler(ref hh, value); }
            remove { RemoveHandler(ref hh, value); }
        }
        
        /// <remarks/>
        public event transferCallCompletedEventHandler transferCallCompleted {
            add { CombineHandler(ref hi, value); }
            remove { RemoveHandler(ref hi, value); }
        }
        
        /// <remarks/>
        public event transferCurrentCallCompletedEventHandler transferCurrentCallCompleted {
            add { CombineHandler(ref hj, value); }
            remove { RemoveHandler(ref hj, value); }
        }
        
        /// <remarks/>
        public event holdCallCompletedEventHandler holdCallCompleted {
            add { CombineHandler(ref hk, value); }
            remove { RemoveHandler(ref hk, value); }
        }
        
        /// <remarks/>
        public event holdCurrentCallCompletedEventHandler holdCurrentCallCompleted {
            add { CombineHandler(ref hl, value); }
            remove { RemoveHandler(ref hl, value); }
        }
        
        /// <remarks/>
        public event sendDTMFCompletedEventHandler sendDTMFCompleted {
            add { CombineHandler(ref hm, value); }
            remove { RemoveHandler(ref hm, value); }
        }
        
        /// <remarks/>
        public event invokeCallBackDuringCallCompletedEventHandler invokeCallBackDuringCallCompleted {
            add { CombineHandler(ref hn, value); }
            remove { RemoveHandler(ref hn, value); }
        }
        
        /// <remarks/>
        public event blindTransferCurrentCallCompletedEventHandler blindTransferCurrentCallCompleted {
            add { CombineHandler(ref ho, value); }
            remove { RemoveHandler(ref ho, value); }
        }
        
        /// <remarks/>
        public event reconnectCallCompletedEventHandler reconnectCallCompleted {
            add { CombineHandler(ref hp, value); }
            remove { RemoveHandler(ref hp, value); }
        }
        
        /// <remarks/>
        public event invokeIntrudeDuringCallCompletedEventHandler invokeIntrudeDuringCallCompleted {
            add { CombineHandler(ref hq, value); }
            remove { RemoveHandler(ref hq, value); }
        }
        
        /// <remarks/>
        public event deflectCallCompletedEventHandler deflectCallCompleted {
            add { CombineHandler(ref hr, value); }
            remove { RemoveHandler(ref hr, value); }
        }
        
        /// <remarks/>
        public event pickupCallCompletedEventHandler pickupCallCompleted {
            add { CombineHandler(ref hs, value); }
            remove { RemoveHandler(ref hs, value); }
        }
    }
}
