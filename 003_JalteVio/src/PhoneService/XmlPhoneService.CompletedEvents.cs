/*
 * Declares the completion events of the XmlPhoneService SOAP client, one public event per phone
 * operation, named after that operation with a Completed suffix and typed by its matching handler
 * delegate. Two generic helpers add or remove a handler on a delegate field without taking a lock.
 * Each reads the field, builds the new delegate, and swaps it in only if no other thread changed
 * the field meanwhile, retrying otherwise.
 */
namespace JalteVio.PhoneService {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System;
    using System.Threading;
    using System.Xml.Serialization;

    public partial class XmlPhoneService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// T is cast through object to Delegate, so any T that is not a delegate type throws
        /// InvalidCastException here. The loop ends only once an exchange succeeds. For example, if
        /// another thread stores handler B after this thread read A, the exchange returns B, which
        /// differs from A, so the next pass combines onto B and B is kept.
        /// </summary>
        private static void CombineHandler<T>(ref T handlerField, T value) where T : class {
            T current = handlerField;
            T previous;
            do {
                previous = current;
                // When the field is null, Delegate.Combine returns value itself, so the first
                // subscription stores the handler unchanged.
                T combined = (T)(object)Delegate.Combine((Delegate)(object)previous, (Delegate)(object)value);
                // The field is replaced only if it still holds previous. The value found there is
                // returned either way and drives the retry check.
                current = Interlocked.CompareExchange(ref handlerField, combined, previous);
            } while (current != previous);
        }
        
        /// <summary>
        /// Same retry pattern as CombineHandler, but detaches value instead of appending it.
        /// </summary>
        private static void RemoveHandler<T>(ref T handlerField, T value) where T : class {
            T current = handlerField;
            T previous;
            do {
                previous = current;
                // Delegate.Remove drops the last occurrence of value from the invocation list. If
                // value is absent, the list comes back unchanged. If nothing remains, it returns
                // null, which clears the field.
                T remaining = (T)(object)Delegate.Remove((Delegate)(object)previous, (Delegate)(object)value);
                // A failed exchange hands back the newer field contents, and the next pass removes
                // from those.
                current = Interlocked.CompareExchange(ref handlerField, remaining, previous);
            } while (current != previous);
        }
        
        /// <remarks/>
        public event getPhoneBookCompletedEventHandler getPhoneBookCompleted;
        
        /// <remarks/>
        public event activateForwardCompletedEventHandler activateForwardCompleted;
        
        /// <remarks/>
        public event cancelForwardCompletedEventHandler cancelForwardCompleted;
        
        /// <remarks/>
        public event getStaticStateCompletedEventHandler getStaticStateCompleted;
        
        /// <remarks/>
        public event getNomadicStateCompletedEventHandler getNomadicStateCompleted;
        
        /// <remarks/>
        public event activateDynamicRoutingCompletedEventHandler activateDynamicRoutingCompleted;
        
        /// <remarks/>
        public event cancelDynamicRoutingCompletedEventHandler cancelDynamicRoutingCompleted;
        
        /// <remarks/>
        public event getDynamicRoutingCompletedEventHandler getDynamicRoutingCompleted;
        
        /// <remarks/>
        public event activateDoNotDisturbCompletedEventHandler activateDoNotDisturbCompleted;
        
        /// <remarks/>
        public event cancelDoNotDisturbCompletedEventHandler cancelDoNotDisturbCompleted;
        
        /// <remarks/>
        public event makeCallCompletedEventHandler makeCallCompleted;
        
        /// <remarks/>
        public event takeCallCompletedEventHandler takeCallCompleted;
        
        /// <remarks/>
        public event takeCurrentCallCompletedEventHandler takeCurrentCallCompleted;
        
        /// <remarks/>
        public event clearCallCompletedEventHandler clearCallCompleted;
        
        /// <remarks/>
        public event clearCurrentCallCompletedEventHandler clearCurrentCallCompleted;
        
        /// <remarks/>
        public event conferenceCallCompletedEventHandler conferenceCallCompleted;
        
        /// <remarks/>
        public event conferenceCurrentCallCompletedEventHandler conferenceCurrentCallCompleted;
        
        /// <remarks/>
        public event transferCallCompletedEventHandler transferCallCompleted;
        
        /// <remarks/>
        public event transferCurrentCallCompletedEventHandler transferCurrentCallCompleted;
        
        /// <remarks/>
        public event holdCallCompletedEventHandler holdCallCompleted;
        
        /// <remarks/>
        public event holdCurrentCallCompletedEventHandler holdCurrentCallCompleted;
        
        /// <remarks/>
        public event sendDTMFCompletedEventHandler sendDTMFCompleted;
        
        /// <remarks/>
        public event invokeCallBackDuringCallCompletedEventHandler invokeCallBackDuringCallCompleted;
        
        /// <remarks/>
        public event blindTransferCurrentCallCompletedEventHandler blindTransferCurrentCallCompleted;
        
        /// <remarks/>
        public event reconnectCallCompletedEventHandler reconnectCallCompleted;
        
        /// <remarks/>
        public event invokeIntrudeDuringCallCompletedEventHandler invokeIntrudeDuringCallCompleted;
        
        /// <remarks/>
        public event deflectCallCompletedEventHandler deflectCallCompleted;
        
        /// <remarks/>
        public event pickupCallCompletedEventHandler pickupCallCompleted;
    }
}
