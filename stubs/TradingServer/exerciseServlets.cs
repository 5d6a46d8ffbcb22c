// The exercise requests of the main program's exercise windows: a request to exercise (or deliver)
// a quantity of a contract, and the list of the user's requests, which the NCDEX exercise window
// asks for its contract and action. Kept in memory.
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        /// <summary>The requests: user id, then number, token, symbol, instrument type, action, quantity.</summary>
        readonly List<Tuple<long, string[]>> exercises = new List<Tuple<long, string[]>>();
        long lastExercise = 7000;

        partial void AddExerciseServlets()
        {
            servlets[OrderConstants.URL_ADD_EXERCISE] = AddExercise;
            servlets[OrderConstants.URL_LIST_EXERCISE] = ListExercises;
        }

        // An option is exercised, a future delivered, as the beginning of its instrument type tells.
        string AddExercise(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string token = r.Named(ExerciseBean.f_Token).Trim(), instrument = r.Named(ExerciseBean.f_InstrumentName).Trim().ToUpperInvariant();
            if (token.Length == 0) return Failed + "|No contract given";
            if (!long.TryParse(r.Named(ExerciseBean.f_Quantity), out long quantity) || quantity <= 0) return Failed + "|Quantity must be more than zero";
            lock (exercises)
            {
                string number = (++lastExercise).ToString();
                exercises.Add(Tuple.Create(r.Session.UserId, new[] { number, token, r.Named(ExerciseBean.f_Symbol), instrument,
                    instrument.StartsWith(General.FOR_EXERCISE_CODE) ? General.ORDER_TYPE_EXERCISE : General.ORDER_TYPE_DELIVERY, quantity.ToString() }));
                return Ok + "|Exercise request " + number;
            }
        }

        // The user's requests; the contract's token and the action sent under "Token" and "Status"
        // (as the NCDEX exercise window sends them) narrow the list.
        string ListExercises(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string token = r.Named("Token").Trim(), action = r.Named("Status").Trim();
            lock (exercises)
                return List(new[] { "EXERCISE NO", "TOKEN", "SYMBOL", "INST TYPE", "ACTION", "QTY" }, "NSSSSN",
                    exercises.Where(e => e.Item1 == r.Session.UserId && (token.Length == 0 || e.Item2[1] == token) && (action.Length == 0 || e.Item2[4] == action)).Select(e => e.Item2));
        }
    }
}
