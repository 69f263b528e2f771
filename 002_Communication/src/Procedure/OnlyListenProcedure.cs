/*
 * Listens to a device without sending anything. A background loop keeps reading strings, and each
 * non-empty one is reported as the answer to the command at the head of the queue, which is then
 * removed.
 */
using System;
using System.ComponentModel;
using System.Text;
using Communication.Transmission;

namespace Communication.Procedure
{
    /// <summary>
    /// Протокол прослушивания порта, на который будет возможность ответить
    /// </summary>
    class OnlyListenProcedure: BaseProcedure
    {
        public override long CommunicationSpeedMilliseconds
        {
            get
            {
                return 0;
            }
        }

        /// <param name="name">Имя прибора</param>
        /// <param name="param">Транспортные параметры</param>
        public OnlyListenProcedure(string name, TransmissionParams param) : base(name, param) { }

        /// <summary>
        /// Чтение ответа
        /// </summary>
        protected override void ReadAnswer()
        {
            string answer = string.Empty;
			if ((answer = _device.ReadString()) != "")
				{
					// Keeps the text before the first transmission terminator, decoded as ASCII;
					// for example "OK\r\n" with terminator "\r\n" gives "OK".
					OnGotAnswer(_Queue.Peek().Command, answer.Substring(0, answer.IndexOf(System.Text.Encoding.ASCII.GetString(_device.Transmission.Terminator))));
					// Dequeued only after reporting, so Peek above still sees the matching
					// command.
					DeQueueCommand();
				}
		}

        /// <summary>
        /// Отправка
        /// </summary>
        protected override void Send()
        {
           
        }

        protected override void Worker_DoWork(object sender, DoWorkEventArgs e)
        {
            // Reads repeatedly with no delay until cancellation is requested.
            while (!worker.CancellationPending)
            {
                ReadAnswer();
            }
        }



    }
}
